/*
 * Records wholesale customer orders, deliveries, customer invoices, direct product sales and stock
 * movements by building SQL text in StringBuilders and handing it to NSQL to write or read. Most
 * write methods set EVar.sPopTitle, clear NVar.SUCCESS, check ids and quantities, ask EShare about
 * the record's existence and state, and then either send one statement to NSQL.寫 or show a
 * MessageBox saying why nothing was written. Read methods reset a group of shared EVar fields, run
 * a single-row query and copy the columns back only when NVar.SUCCESS comes back true, then set
 * NVar.DATA_READ. Several guards read those shared fields, so the matching read must run right
 * before the check that uses them, and reading one record type overwrites fields that another type
 * also fills. Aggregate and list methods return a sum, count, date, flag or DataSet straight from
 * NSQL, and batch methods loop over a query's rows calling the single-row methods.
 */
using System;
using System.Data;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using CalvaFen;
namespace Eagle2CSClass
{
    /// <summary>
    /// 批發訂單.
    /// </summary>
    public static class ESale
    {
        #region 客戶訂單指示 CustomerOrderInstruction
        /// <summary>
        /// Creates an order instruction only when the customer id is positive and the order number
        /// is not blank, and leaves its id in EVar.piOrderInstID so the caller can attach order
        /// lines to it. EShare.取證 is asked for an existing id with this order number and customer,
        /// and only a negative answer leads to the insert. A duplicate either sets NVar.EXIST
        /// quietly or shows an error, depending on ePopMessage. A blank number shows an error and
        /// leaves EVar.piOrderInstID at -1.
        /// </summary>
        static public void 新客戶訂單指示(int iCustomerID, int iOrderPerID, int iShipID, int iPaymentID, int EMPLOYEE_ID, int ORGANIZATION_ID, string sOrderNo, DateTime yOrderDate, decimal mOrderSurcharge, decimal cOrderDiscount, string sOrderAttention, int iDeliveryCusID, int iDeliveryPerID, string sDeliveryAttention, string sDeliveryTo, string tDeliveryAddress, int iInvoiceCusID, int iInvoicePerID, string sInvoiceAttention, string sInvoiceTo, string tInvoiceAddress, string tOrderRemark, bool bInvoiceAfterInstClear, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            // The translated title goes into the shared EVar.sPopTitle and is reused by every
            // MessageBox here and by the NSQL.寫 call, so it must be set before any of them run.
            EVar.sPopTitle = ESystem.譯句子("New CustomerOrderInstruction");
            // All three shared outputs are reset first, so a caller that checks them after a
            // refused call sees -1, false and false rather than values left by an earlier call.
            EVar.piOrderInstID = -1; NVar.EXIST = false; NVar.SUCCESS = false;
            if (iCustomerID > 0 && !string.IsNullOrWhiteSpace(sOrderNo))
            {
                // The customer id is passed to the lookup together with the order number. Only a
                // result below zero leads to the insert; any other result is treated as an
                // existing instruction.
                EVar.piOrderInstID = EShare.取證(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, sOrderNo, "", iCustomerID);
                if (EVar.piOrderInstID < 0)
                {
                    // The id returned by EShare.取下證 becomes OrderInstID of the new row. It stays
                    // in EVar.piOrderInstID after the insert, which is how callers learn the new
                    // instruction's id.
                    EVar.piOrderInstID = EShare.取下證(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION);
                    StringBuilder sb = new StringBuilder();
                    // The column list and the VALUES appended below must stay in the same order,
                    // so adding a column means adding both a name here and an Append in the
                    // matching position. OrderInstAmount, OrderInstDeposit, OrderInstPrint and
                    // OrderInstClear are not written here; the separate update methods below set
                    // them.
                    sb.Append("INSERT INTO CustomerOrderInstruction (OrderInstID, CustomerID, OrderPerID, ShipID, PaymentID, EmployeeID, OrganizationID, OrderNo, OrderDate, OrderSurcharge, OrderDiscount, OrderAttention, DeliveryCusID, DeliveryPerID, DeliveryAttention, DeliveryTo, DeliveryAddress, InvoiceCusID, InvoicePerID, InvoiceAttention, InvoiceTo, InvoiceAddress, OrderRemark, InvoiceAfterInstClear) VALUES ");
                    // Numeric ids are written inside single quotes just like text. Each value ends
                    // with a comma and a space, except the last one, which closes the parenthesis.
                    sb.Append("('"  + EVar.piOrderInstID.ToString() + "', ");
                    sb.Append("'"   + iCustomerID.ToString() + "', ");
                    sb.Append("'"   + iOrderPerID.ToString() + "', ");
                    sb.Append("'"   + iShipID.ToString() + "', ");
                    sb.Append("'"   + iPaymentID.ToString() + "', ");
                    sb.Append("'"   + EMPLOYEE_ID.ToString() + "', ");
                    sb.Append("'"   + ORGANIZATION_ID.ToString() + "', ");
                    // Text values double every single quote, so A'B becomes A''B inside the
                    // literal, and are then trimmed. NVar.SQL_N stands where the numeric columns
                    // put their opening quote, and the closing quote is appended after the value.
                    sb.Append(NVar.SQL_N + sOrderNo.Replace("'", "''").Trim() + "', ");
                    // Only the date part of yOrderDate is formatted, so any time of day on the
                    // value is dropped before it reaches the column.
                    sb.Append("'"   + yOrderDate.Date.ToString("yyy-MM-dd") + "', ");
                    sb.Append("'"   + mOrderSurcharge.ToString() + "', ");
                    sb.Append("'"   + cOrderDiscount.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sOrderAttention.Replace("'", "''").Trim() + "', ");
                    sb.Append("'"   + iDeliveryCusID.ToString() + "', ");
                    sb.Append("'"   + iDeliveryPerID.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sDeliveryAttention.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + sDeliveryTo.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tDeliveryAddress.Replace("'", "''").Trim() + "', ");
                    sb.Append("'"   + iInvoiceCusID.ToString() + "', ");
                    sb.Append("'"   + iInvoicePerID.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sInvoiceAttention.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + sInvoiceTo.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tInvoiceAddress.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tOrderRemark.Replace("'", "''").Trim() + "', ");
                    // The flag is converted by NConvert.翻是否為一零 and quoted like the other values.
                    // Its closing parenthesis ends the VALUES list.
                    sb.Append("'"   + NConvert.翻是否為一零(bInvoiceAfterInstClear) + "') ");
                    // NSQL.寫 receives the finished statement and the shared title. The POP value
                    // passed here is always 空白, whatever the caller gave as ePopMessage.
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else
                {
                    // When the caller passed 檢碼 or 顯示, a duplicate number is reported only through
                    // NVar.EXIST = true and an early return, with no dialog, so batch callers can
                    // test NVar.EXIST afterwards. At that point EVar.piOrderInstID holds the
                    // existing record's id returned by the lookup above.
                    if (ePopMessage == NEnum.POP.檢碼 || ePopMessage == NEnum.POP.顯示)
                    { NVar.EXIST = true; return; }
                    // Any other ePopMessage value reports the duplicate in an error dialog and
                    // leaves NVar.EXIST false.
                    MessageBox.Show(ESystem.譯整段句子("Order No") + " '" + sOrderNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else MessageBox.Show(ESystem.譯整段句子("Order No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Updates an existing order instruction, writing fewer columns the further the order has
        /// progressed. EShare.查已開始 is asked first about DELIVERY and then about INVOICE, and each
        /// later stage locks more fields. No branch writes CustomerID or OrganizationID, so the
        /// customer and organisation of an instruction cannot be changed through this method. The
        /// update is refused for a non-positive id, a blank order number, an id the existence check
        /// does not find, or an order number the five-argument check reports as taken.
        /// </summary>
        static public void 更客戶訂單指示(int iOrderInstID, int iCustomerID, int iOrderPerID, int iShipID, int iPaymentID, int EMPLOYEE_ID, string sOrderNo, DateTime yOrderDate, decimal mOrderSurcharge, decimal cOrderDiscount, string sOrderAttention, int iDeliveryCusID, int iDeliveryPerID, string sDeliveryAttention, string sDeliveryTo, string tDeliveryAddress, int iInvoiceCusID, int iInvoicePerID, string sInvoiceAttention, string sInvoiceTo, string tInvoiceAddress, string tOrderRemark, bool bInvoiceAfterInstClear, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerOrderInstruction");
            // Only NVar.SUCCESS is reset. Unlike the create method, EVar.piOrderInstID and
            // NVar.EXIST keep whatever values they already had.
            NVar.SUCCESS = false;
            if (iOrderInstID > 0 && !string.IsNullOrWhiteSpace(sOrderNo))
            {
                // The two-argument existence check tests the id itself. A missing id ends in the
                // "NOT exist" message further down.
                if (EShare.查存在(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID))
                {
                    // This call passes the id, the order number and the customer. A true result is
                    // treated as the number being held by another instruction, and the update is
                    // refused with the "existed" message.
                    if (!EShare.查存在(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID, sOrderNo, "", iCustomerID))
                    {
                        // One StringBuilder serves all three branches. Each branch ends its SET
                        // list without a trailing comma so that the shared WHERE clause can be
                        // appended after them.
                        StringBuilder sb = new StringBuilder();
                        // First stage: while no delivery has started, every editable column can
                        // change, including the ordering contact, the delivery party and address,
                        // and InvoiceAfterInstClear.
                        if (!EShare.查已開始(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID, EEnum.Started.DELIVERY))
                        {
                            sb.Append("UPDATE CustomerOrderInstruction SET ");
                            sb.Append("OrderPerID='"            + iOrderPerID.ToString() + "', ");
                            sb.Append("ShipID='"                + iShipID.ToString() + "', ");
                            sb.Append("PaymentID='"             + iPaymentID.ToString() + "', ");
                            sb.Append("EmployeeID='"            + EMPLOYEE_ID.ToString() + "', ");
                            // The assignment reads "OrderNo= " followed by NVar.SQL_N, so the
                            // quote that opens the text comes from NVar.SQL_N, as in the insert.
                            sb.Append("OrderNo= "               + NVar.SQL_N   + sOrderNo.Replace("'", "''").Trim() + "', ");
                            sb.Append("OrderDate='"             + yOrderDate.Date.ToString("yyy-MM-dd") + "', ");
                            sb.Append("OrderSurcharge='"        + mOrderSurcharge.ToString() + "', ");
                            sb.Append("OrderDiscount='"         + cOrderDiscount.ToString() + "', ");
                            sb.Append("OrderAttention= "        + NVar.SQL_N   + sOrderAttention.Replace("'", "''").Trim() + "', ");
                            sb.Append("DeliveryCusID='"         + iDeliveryCusID.ToString() + "', ");
                            sb.Append("DeliveryPerID='"         + iDeliveryPerID.ToString() + "', ");
                            sb.Append("DeliveryAttention= "     + NVar.SQL_N   + sDeliveryAttention.Replace("'", "''").Trim() + "', ");
                            sb.Append("DeliveryTo= "            + NVar.SQL_N   + sDeliveryTo.Replace("'", "''").Trim() + "', ");
                            sb.Append("DeliveryAddress= "       + NVar.SQL_N   + tDeliveryAddress.Replace("'", "''").Trim() + "', ");
                            sb.Append("InvoiceCusID='"          + iInvoiceCusID.ToString() + "', ");
                            sb.Append("InvoicePerID='"          + iInvoicePerID.ToString() + "', ");
                            sb.Append("InvoiceAttention= "      + NVar.SQL_N   + sInvoiceAttention.Replace("'", "''").Trim() + "', ");
                            sb.Append("InvoiceTo= "             + NVar.SQL_N   + sInvoiceTo.Replace("'", "''").Trim() + "', ");
                            sb.Append("InvoiceAddress= "        + NVar.SQL_N   + tInvoiceAddress.Replace("'", "''").Trim() + "', ");
                            sb.Append("OrderRemark= "           + NVar.SQL_N   + tOrderRemark.Replace("'", "''").Trim() + "', ");
                            // This is the last assignment of the branch, so it has no comma; the
                            // WHERE clause is appended after the if/else chain.
                            sb.Append("InvoiceAfterInstClear='" + NConvert.翻是否為一零(bInvoiceAfterInstClear) + "' ");
                        }
                        else if (!EShare.查已開始(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID, EEnum.Started.INVOICE))
                        {
                            sb.Append("UPDATE CustomerOrderInstruction SET ");
                            sb.Append("ShipID='"                + iShipID.ToString() + "', ");
                            sb.Append("PaymentID='"             + iPaymentID.ToString() + "', ");
                            sb.Append("EmployeeID='"            + EMPLOYEE_ID.ToString() + "', ");
                            sb.Append("OrderNo= "               + NVar.SQL_N   + sOrderNo.Replace("'", "''").Trim() + "', ");
                            sb.Append("OrderDate='"             + yOrderDate.Date.ToString("yyy-MM-dd") + "', ");
                            sb.Append("OrderSurcharge='"        + mOrderSurcharge.ToString() + "', ");
                            sb.Append("OrderDiscount='"         + cOrderDiscount.ToString() + "', ");
                            sb.Append("OrderAttention= "        + NVar.SQL_N   + sOrderAttention.Replace("'", "''").Trim() + "', ");
                            sb.Append("InvoiceCusID='"          + iInvoiceCusID.ToString() + "', ");
                            sb.Append("InvoicePerID='"          + iInvoicePerID.ToString() + "', ");
                            sb.Append("InvoiceAttention= "      + NVar.SQL_N   + sInvoiceAttention.Replace("'", "''").Trim() + "', ");
                            sb.Append("InvoiceTo= "             + NVar.SQL_N   + sInvoiceTo.Replace("'", "''").Trim() + "', ");
                            sb.Append("InvoiceAddress= "        + NVar.SQL_N   + tInvoiceAddress.Replace("'", "''").Trim() + "', ");
                            // OrderRemark closes this branch's SET list without a comma, ready for
                            // the shared WHERE clause.
                            sb.Append("OrderRemark= "           + NVar.SQL_N   + tOrderRemark.Replace("'", "''").Trim() + "' ");
                        }
                        else
                        {
                            // Third stage: invoicing has started, so only shipping, payment,
                            // employee, order attention and remark are written. The order number,
                            // date, surcharge, discount and all invoice and delivery fields stay
                            // as stored.
                            sb.Append("UPDATE CustomerOrderInstruction SET ");
                            sb.Append("ShipID='"                + iShipID.ToString() + "', ");
                            sb.Append("PaymentID='"             + iPaymentID.ToString() + "', ");
                            sb.Append("EmployeeID='"            + EMPLOYEE_ID.ToString() + "', ");
                            sb.Append("OrderAttention= "        + NVar.SQL_N   + sOrderAttention.Replace("'", "''").Trim() + "', ");
                            sb.Append("OrderRemark= "           + NVar.SQL_N   + tOrderRemark.Replace("'", "''").Trim() + "' ");
                        }
                        // The WHERE clause is appended after whichever branch ran and limits the
                        // update to this one instruction. Without it, the SET list would apply to
                        // every row of the table.
                        sb.Append("WHERE OrderInstID="          + iOrderInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else  MessageBox.Show(ESystem.譯整段句子("Order No") + " '" + sOrderNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else  MessageBox.Show("OrderInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show(ESystem.譯整段句子("Order No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Writes a caller-supplied figure into OrderInstAmount, after checking that the id exists
        /// and that EShare.查是否_依證 does not report the instruction as PRINTED. A non-positive id or
        /// a negative amount is refused with the "MUST NOT Zero" message.
        /// </summary>
        static public void 更客戶訂單指示_總額(int iOrderInstID, decimal mOrderInstAmount, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerOrderInstruction Total Amount");
            NVar.SUCCESS = false;
            // Zero is accepted as an amount, so an instruction whose lines were all removed can be
            // set back to 0. Only negative amounts are refused.
            if (iOrderInstID > 0 && mOrderInstAmount >= 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID))
                {
                    // Once the PRINTED check returns true, the stored total is frozen and the "had
                    // issued" error is shown instead of the update.
                    if (!EShare.查是否_依證(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE CustomerOrderInstruction SET ");
                        sb.Append("OrderInstAmount='"           + mOrderInstAmount.ToString() + "' ");
                        sb.Append("WHERE OrderInstID="          + iOrderInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Customer Order") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else  MessageBox.Show("OrderInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("OrderInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Follows the same steps as the total-amount update but writes OrderInstDeposit. A printed
        /// instruction keeps its stored deposit.
        /// </summary>
        static public void 更客戶訂單指示_總押金(int iOrderInstID, decimal mOrderInstDeposit, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerOrderInstruction Total Deposit");
            NVar.SUCCESS = false;
            if (iOrderInstID > 0 && mOrderInstDeposit >= 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID))
                {
                    if (!EShare.查是否_依證(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE CustomerOrderInstruction SET ");
                        sb.Append("OrderInstDeposit='" + mOrderInstDeposit.ToString() + "' ");
                        sb.Append("WHERE OrderInstID=" + iOrderInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Customer Order") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("OrderInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("OrderInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Rewrites the three attention names in one statement, each trimmed and with its quotes
        /// doubled. All three columns are replaced even when only one name is meant to change, so
        /// callers must pass the current values for the other two.
        /// </summary>
        static public void 更客戶訂單指示_收件人(int iOrderInstID, string sOrderAttention, string sDeliveryAttention, string sInvoiceAttention, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerOrderInstruction Attention");
            NVar.SUCCESS = false;
            if (iOrderInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID))
                {
                    // Uses the same PRINTED test as the amount updates, so the names on an issued
                    // order cannot be changed here.
                    if (!EShare.查是否_依證(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE CustomerOrderInstruction SET ");
                        sb.Append("OrderAttention= "        + NVar.SQL_N   + sOrderAttention.Replace("'", "''").Trim() + "', ");
                        sb.Append("DeliveryAttention= "     + NVar.SQL_N   + sDeliveryAttention.Replace("'", "''").Trim() + "', ");
                        sb.Append("InvoiceAttention= "      + NVar.SQL_N   + sInvoiceAttention.Replace("'", "''").Trim() + "' ");
                        sb.Append("WHERE OrderInstID="      + iOrderInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Customer Order") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("OrderInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("OrderInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Writes OrderInstPrint from the flag given, with no state check of its own, so the flag
        /// can be set or cleared at any stage.
        /// </summary>
        static public void 更客戶訂單指示_已列印(int iOrderInstID, bool bOrderInstPrint, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerOrderInstruction Printed");
            NVar.SUCCESS = false;
            if (iOrderInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID))
                {
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE CustomerOrderInstruction SET ");
                    sb.Append("OrderInstPrint='" + NConvert.翻是否為一零(bOrderInstPrint) + "' ");
                    sb.Append("WHERE OrderInstID=" + iOrderInstID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("OrderInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("OrderInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Recomputes OrderInstClear from EShare.查已完成 with INST_CLEAR instead of taking a value
        /// from the caller, so it can be rerun whenever the clear state of a line changes.
        /// </summary>
        static public void 驗客戶訂單指示_已清完(int iOrderInstID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerOrderInstruction Clear");
            NVar.SUCCESS = false;
            if (iOrderInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID))
                {
                    StringBuilder sb = new StringBuilder();
                    // The result of the check is converted and written directly, so a false result
                    // resets the flag just as a true result sets it.
                    sb.Append("UPDATE CustomerOrderInstruction SET OrderInstClear='" + NConvert.翻是否為一零(EShare.查已完成(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID, EEnum.Done.INST_CLEAR)) + "' ");
                    sb.Append("WHERE OrderInstID=" + iOrderInstID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("OrderInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("OrderInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Deletes the instruction row when the PRINTED check is false. The statement is kept in
        /// the shared EVar.selQuery, which the next query built in this class overwrites.
        /// </summary>
        static public void 除客戶訂單指示(int iOrderInstID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove CustomerOrderInstruction");
            NVar.SUCCESS = false;
            if (iOrderInstID != 0)
            {
                if (!EShare.查是否_依證(EEnum.Table.CUSTOMER_ORDER_INSTRUCTION, iOrderInstID, 0, EEnum.GetBoolean.PRINTED))
                {
                    EVar.selQuery = "DELETE FROM CustomerOrderInstruction WHERE OrderInstID=" + iOrderInstID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show(ESystem.譯整段句子("Customer Order") + " had issued. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("OrderInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion

        #region 客戶訂單 CustomerOrder
        /// <summary>
        /// Inserts a new order line for the instruction every time, even when a line with the same
        /// price, fee, charge and ETA already exists; 積客戶訂單 is the variant that merges into such a
        /// line. The new id is left in EVar.piOrderID, which stays -1 when the instruction id,
        /// price id or quantity is not positive.
        /// </summary>
        static public void 增客戶訂單(int iOrderInstID, int iPriceID, decimal dOrderQuantity, decimal mOrderPrice, decimal mOrderFee, decimal cOrderCharge, DateTime yOrderETA, string tOrderNote, bool bForecast, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Order Item");
            EVar.piOrderID = -1; NVar.SUCCESS = false;
            // The quantity must be above zero, so a line of 0 is never stored through this method.
            if (iOrderInstID > 0 && iPriceID > 0 && dOrderQuantity > 0)
            {
                StringBuilder sb = new StringBuilder();
                EVar.piOrderID = EShare.取下證(EEnum.Table.CUSTOMER_ORDER);
                // The column list must match the VALUES order. ClearQuantity and OrderClear are
                // not written here; 驗客戶訂單_已清完 sets them later from the deliveries.
                sb.Append("INSERT INTO CustomerOrder (OrderID, OrderInstID, PriceID, OrderQuantity, OrderPrice, OrderFee, OrderCharge, OrderETA,  OrderNote, Forecast) VALUES ");
                sb.Append("('" + EVar.piOrderID.ToString() + "', ");
                sb.Append("'" + iOrderInstID.ToString() + "', ");
                sb.Append("'" + iPriceID.ToString() + "', ");
                sb.Append("'" + dOrderQuantity.ToString() + "', ");
                sb.Append("'" + mOrderPrice.ToString() + "', ");
                sb.Append("'" + mOrderFee.ToString() + "', ");
                sb.Append("'" + cOrderCharge.ToString() + "', ");
                sb.Append("'" + yOrderETA.Date.ToString("yyy-MM-dd") + "', ");
                sb.Append(NVar.SQL_N + tOrderNote.Replace("'", "''").Trim() + "', ");
                sb.Append("'" + NConvert.翻是否為一零(bForecast) + "') ");
                NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
            }
            else MessageBox.Show(ESystem.譯整段句子("Order Quantity") + " MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Adds quantity to an instruction. If 取客戶訂單售證_依產品價格詳情 finds a line with the same
        /// instruction, price id, price, fee, charge and ETA date, the quantity is added to that
        /// line; otherwise a new line is inserted. On a merge, the note and forecast flag passed in
        /// are not written, and only the quantity grows. EVar.piOrderID ends as the id of the
        /// merged or new line.
        /// </summary>
        static public void 積客戶訂單(int iOrderInstID, int iPriceID, decimal dOrderQuantity, decimal mOrderPrice, decimal mOrderFee, decimal cOrderCharge, DateTime yOrderETA, string tOrderNote, bool bForecast, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Order Item");
            EVar.piOrderID = -1; NVar.SUCCESS = false;
            if (iOrderInstID > 0 && iPriceID > 0 && dOrderQuantity > 0)
            {
                StringBuilder sb = new StringBuilder();
                // A matching line's OrderID is returned here. Any negative value, including the -1
                // fallback, means no match was found.
                EVar.piOrderID = 取客戶訂單售證_依產品價格詳情(iOrderInstID, iPriceID, mOrderPrice, mOrderFee, cOrderCharge, yOrderETA);
                if (EVar.piOrderID < 0)
                {
                    EVar.piOrderID = EShare.取下證(EEnum.Table.CUSTOMER_ORDER);
                    sb.Append("INSERT INTO CustomerOrder (OrderID, OrderInstID, PriceID, OrderQuantity, OrderPrice, OrderFee, OrderCharge, OrderETA,  OrderNote, Forecast) VALUES ");
                    sb.Append("('" + EVar.piOrderID.ToString() + "', ");
                    sb.Append("'" + iOrderInstID.ToString() + "', ");
                    sb.Append("'" + iPriceID.ToString() + "', ");
                    sb.Append("'" + dOrderQuantity.ToString() + "', ");
                    sb.Append("'" + mOrderPrice.ToString() + "', ");
                    sb.Append("'" + mOrderFee.ToString() + "', ");
                    sb.Append("'" + cOrderCharge.ToString() + "', ");
                    sb.Append("'" + yOrderETA.Date.ToString("yyy-MM-dd") + "', ");
                    sb.Append(NVar.SQL_N + tOrderNote.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + NConvert.翻是否為一零(bForecast) + "') ");
                }
                else
                {
                    sb.Append("UPDATE CustomerOrder SET ");
                    // The new quantity is added to the stored one inside the statement: a line
                    // holding 10 merged with 5 becomes 15. The subquery reads the line's own
                    // current quantity, so no separate read is needed before the update.
                    sb.Append("OrderQuantity='" + dOrderQuantity.ToString() + "' + (SELECT sum(OrderQuantity) FROM CustomerOrder WHERE OrderID=" + EVar.piOrderID.ToString() + ") ");
                    sb.Append("WHERE OrderID=" + EVar.piOrderID.ToString());
                }
                // A single write call serves both the insert and the merge branch, since each has
                // filled the same StringBuilder.
                NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
            }
            else MessageBox.Show(ESystem.譯整段句子("Order Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Overwrites an order line's quantity, price, fee, charge, ETA, note and forecast flag.
        /// The new quantity must be positive and not below the total already delivered, as returned
        /// by 算客戶訂單_總交貨, so an order cannot shrink below what has already shipped.
        /// </summary>
        static public void 改客戶訂單(int iOrderID, decimal dOrderQuantity, decimal mOrderPrice, decimal mOrderFee, decimal cOrderCharge, DateTime yOrderETA, string tOrderNote, bool bForecast, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct CustomerOrder");
            NVar.SUCCESS = false;
            if (iOrderID > 0 && dOrderQuantity > 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_ORDER, iOrderID))
                {
                    // Example: with 40 delivered, a new quantity of 40 or 50 is accepted and 30 is
                    // refused. Deliveries with a VarianceInstID are not part of that total.
                    if (dOrderQuantity >= 算客戶訂單_總交貨(iOrderID))
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE CustomerOrder SET ");
                        sb.Append("OrderQuantity='"             + dOrderQuantity.ToString() + "', ");
                        sb.Append("OrderPrice='"                + mOrderPrice.ToString() + "', ");
                        sb.Append("OrderFee='"                  + mOrderFee.ToString() + "', ");
                        sb.Append("OrderCharge='"               + cOrderCharge.ToString() + "', ");
                        sb.Append("OrderETA='"                  + yOrderETA.Date.ToString("yyy-MM-dd") + "', ");
                        sb.Append("OrderNote= "                 + NVar.SQL_N   + tOrderNote.Replace("'", "''").Trim() + "', ");
                        sb.Append("Forecast='"                  + NConvert.翻是否為一零(bForecast) + "' ");
                        sb.Append("WHERE OrderID="              + iOrderID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Order Quantity") + " less than Total " + ESystem.譯整段句子("Delivery Quantity") + ".", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("OrderID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show(ESystem.譯整段句子("Order Quantity") + " MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Recomputes a line's delivered quantity and its clear flag. ClearQuantity becomes the
        /// total of non-variance deliveries, and the line counts as clear when the undelivered
        /// remainder is no more than cProductTolerance times the ordered quantity.
        /// </summary>
        static public void 驗客戶訂單_已清完(int iOrderID, decimal cProductTolerance, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct CustomerOrder Clear");
            NVar.SUCCESS = false;
            if (iOrderID > 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_ORDER, iOrderID))
                {
                    // Both figures are read fresh from the database rather than from EVar, so this
                    // method does not depend on an earlier 讀客戶訂單 call.
                    decimal dOrderQuantity = 取客戶訂單_訂購數(iOrderID);
                    decimal dClearQuantity = 算客戶訂單_總交貨(iOrderID);
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE CustomerOrder SET ");
                    sb.Append("ClearQuantity='"             + dClearQuantity.ToString() + "', ");
                    // Example: ordered 100, delivered 97, tolerance 0.05 gives 3 <= 5, so
                    // OrderClear becomes 1; with 94 delivered, 6 > 5 and it stays 0. Over-delivery
                    // makes the left side negative, so it clears whenever the tolerance is not
                    // negative. A tolerance of 0 needs exact or over-delivery.
                    if (dOrderQuantity - dClearQuantity <= dOrderQuantity * cProductTolerance)
                    { sb.Append("OrderClear='1' "); } else sb.Append("OrderClear='0' ");
                    sb.Append("WHERE OrderID="              + iOrderID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("OrderID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("OrderID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Deletes one order line by id. No delivery or printed state is checked here, so callers
        /// that need those checks must make them before calling.
        /// </summary>
        static public void 刪客戶訂單(int iOrderID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete CustomerOrder");
            NVar.SUCCESS = false;
            if (iOrderID != 0)
            {
                EVar.selQuery = "DELETE FROM CustomerOrder WHERE OrderID=" + iOrderID.ToString();
                NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.空白);
            }
            else MessageBox.Show("OrderID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Looks for a line that 積客戶訂單 can merge into: same instruction, price id, price, fee,
        /// charge and ETA date. Quantity, note and forecast are not compared. -1 is the fallback
        /// given to NSQL.取算整數, and 積客戶訂單 treats any negative result as no match.
        /// </summary>
        static public int 取客戶訂單售證_依產品價格詳情(int iOrderInstID, int iPriceID, decimal mOrderPrice, decimal mOrderFee, decimal cOrderCharge, DateTime yOrderETA)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("SELECT OrderID FROM CustomerOrder WHERE OrderInstID='" + iOrderInstID.ToString() + "' ");
            sb.Append("AND PriceID='"       + iPriceID.ToString() + "' ");
            sb.Append("AND OrderPrice='"    + mOrderPrice.ToString() + "' ");
            sb.Append("AND OrderFee='"      + mOrderFee.ToString() + "' ");
            sb.Append("AND OrderCharge='"   + cOrderCharge.ToString() + "' ");
            sb.Append("AND OrderETA='"      + yOrderETA.Date.ToString("yyy-MM-dd").ToString() + "' ");
            return NSQL.取算整數(sb.ToString(), ESystem.譯句子("Get Order Item ID"), -1, NEnum.POP.空白);
        }
        /// <summary>
        /// Reads the stored OrderQuantity of one line, giving 0M as the fallback argument.
        /// </summary>
        static public decimal 取客戶訂單_訂購數(int iOrderID)
        {
            EVar.selQuery = "SELECT OrderQuantity FROM CustomerOrder WHERE OrderID=" + iOrderID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Get Order Quantity"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Returns the earliest ToTransactDate among the instruction's instalment transactions. A
        /// fixed far-off date is passed as the fallback argument, the same one used by the other
        /// earliest-date lookups in this class.
        /// </summary>
        static public DateTime 取客戶訂單指示_最早收款日(int iOrderInstID)
        {
            EVar.selQuery = "SELECT min(ToTransactDate) FROM vInstalment_Transact WHERE OrderInstID=" + iOrderInstID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Collection Date"), new DateTime(2078, 12, 31), NEnum.POP.空白);
        }
        /// <summary>
        /// Joins DeliveryOrderInstruction to DeliveryOrder to CustomerOrder, so only deliveries
        /// tied to lines of this order instruction count. The earliest DeliveryDate among their
        /// delivery instructions is returned.
        /// </summary>
        static public DateTime 取客戶訂單指示_最早交貨日(int iOrderInstID)
        {
            EVar.selQuery = "SELECT min(DeliveryDate) FROM DeliveryOrderInstruction INNER JOIN DeliveryOrder ON DeliveryOrderInstruction.DeliveryInstID = DeliveryOrder.DeliveryInstID INNER JOIN CustomerOrder ON DeliveryOrder.OrderID = CustomerOrder.OrderID WHERE OrderInstID=" + iOrderInstID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Delivery Date"), new DateTime(2078, 12, 31), NEnum.POP.空白);
        }
        /// <summary>
        /// Lists the open lines (OrderClear=0) of an instruction for one store, with each line's
        /// balance and tolerance, for building a delivery. Rows with a NULL ProductStoreOrgID are
        /// included for any store. When bShipFromStock is true, tangible lines whose ProductStock
        /// is below OrderBalance are dropped, so only lines that can ship in full appear;
        /// intangible items always qualify.
        /// </summary>
        static public DataSet 選客戶訂單全有存貨_沒清完(int iOrderInstID, int iProductStoreOrgID, bool bShipFromStock)
        {
            if (bShipFromStock == true)
            EVar.selQuery = "SELECT OrderID, ProductID, ProductNameNo, OrderBalance, ProductTolerance, IntangibleItem FROM vCustomerOrder_Price_Store WHERE OrderID >0 AND (IntangibleItem=1 OR ProductStock >= OrderBalance) AND OrderClear=0 AND OrderInstID=" + iOrderInstID.ToString() + " AND (ProductStoreOrgID IS NULL OR ProductStoreOrgID=" + iProductStoreOrgID.ToString() + ")";
            else
            EVar.selQuery = "SELECT OrderID, ProductID, ProductNameNo, OrderBalance, ProductTolerance, IntangibleItem FROM vCustomerOrder_Price_Store WHERE OrderID >0 AND OrderClear=0 AND OrderInstID=" + iOrderInstID.ToString() + " AND (ProductStoreOrgID IS NULL OR ProductStoreOrgID=" + iProductStoreOrgID.ToString() + ")";
            // The two zeros and 空白 are passed unchanged, just as in the other 選數據集 calls in this
            // class.
            return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Order Item not yet clear"), 0, 0, NEnum.POP.空白);
        }
        /// <summary>
        /// Selects lines with ClearQuantity 0. That column only changes when 驗客戶訂單_已清完 runs, so the
        /// list is only as current as the last run of that method.
        /// </summary>
        static public DataSet 選客戶訂單_沒開始交貨(int iOrderInstID)
        {
            EVar.selQuery = "SELECT OrderID FROM CustomerOrder WHERE OrderID >0 AND ClearQuantity=0 AND OrderInstID=" + iOrderInstID.ToString();
            return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Order Item not yet Delivery"), 0, 0, NEnum.POP.空白);
        }
        /// <summary>
        /// Loads one instruction into the shared EVar fields. Every field is reset first, so when
        /// the read fails the caller sees zeros, blanks, -1 for ship and payment, today's date, and
        /// NVar.DATA_READ false. The delivery, invoice, ship and payment fields set here are the
        /// same EVar fields that 讀產品交貨指示 and 讀客戶發票指示 fill, so reading another record type
        /// afterwards overwrites them.
        /// </summary>
        static public void 讀客戶訂單指示(int iOrderInstID)
        {
            EVar.piOrderPerID = 0; EVar.piShipID = -1; EVar.piPaymentID = -1; EVar.pyOrderDate = DateTime.Today;
            EVar.pmOrderSurcharge = 0M; EVar.pcOrderDiscount = 0M; EVar.pmOrderInstAmount = 0M; EVar.pmOrderInstDeposit = 0M;
            EVar.psOrderAttention = "";
            EVar.piDeliveryCusID = 0; EVar.piDeliveryPerID = 0; EVar.psDeliveryAttention = "";
            EVar.psDeliveryTo = ""; EVar.ptDeliveryAddress = "";
            EVar.piInvoiceCusID = 0; EVar.piInvoicePerID = 0; EVar.psInvoiceAttention = "";  EVar.psInvoiceTo = ""; EVar.ptInvoiceAddress = "";
            EVar.ptOrderRemark = "";
            EVar.pbInvoiceAfterInstClear = false;
            EVar.pbOrderInstPrint = false;  EVar.pbOrderInstClear = false; 
            NVar.DATA_READ = false;
            // OrderInstID >0 in the WHERE clause means an id of 0 or below never returns a row, so
            // the reset defaults stay in place.
            EVar.selQuery = "SELECT OrderPerID, ShipID, PaymentID, OrderDate, OrderSurcharge, OrderDiscount, OrderInstAmount, OrderInstDeposit, OrderAttention, DeliveryCusID, DeliveryPerID, DeliveryAttention, DeliveryTo, DeliveryAddress, InvoiceCusID, InvoicePerID, InvoiceAttention, InvoiceTo, InvoiceAddress, OrderRemark, InvoiceAfterInstClear, OrderInstPrint, OrderInstClear FROM CustomerOrderInstruction WHERE OrderInstID >0 AND OrderInstID=" + iOrderInstID.ToString();
            // The read is titled with a translated label; the row returned is only used once
            // NVar.SUCCESS has been checked below.
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Customer Order"), NEnum.POP.空白);
            // NVar.SUCCESS is tested after NSQL.讀數據行 instead of drData, so the columns are only
            // read when the helper reported success.
            if (NVar.SUCCESS == true)
            {
                // None of the Convert calls checks for DBNull first, and Convert throws on a
                // DBNull value, so a NULL in any selected column raises an exception here.
                EVar.piOrderPerID           = Convert.ToInt32(drData["OrderPerID"]);
                EVar.piShipID               = Convert.ToInt32(drData["ShipID"]);
                EVar.piPaymentID            = Convert.ToInt32(drData["PaymentID"]);
                EVar.pyOrderDate            = Convert.ToDateTime(drData["OrderDate"]);
                EVar.pmOrderSurcharge       = Convert.ToDecimal(drData["OrderSurcharge"]);
                EVar.pcOrderDiscount        = Convert.ToDecimal(drData["OrderDiscount"]);
                EVar.pmOrderInstAmount      = Convert.ToDecimal(drData["OrderInstAmount"]);
                EVar.pmOrderInstDeposit     = Convert.ToDecimal(drData["OrderInstDeposit"]);
                EVar.psOrderAttention       = Convert.ToString(drData["OrderAttention"]);
                EVar.piDeliveryCusID        = Convert.ToInt32(drData["DeliveryCusID"]);
                EVar.piDeliveryPerID        = Convert.ToInt32(drData["DeliveryPerID"]);
                EVar.psDeliveryAttention    = Convert.ToString(drData["DeliveryAttention"]);
                EVar.psDeliveryTo           = Convert.ToString(drData["DeliveryTo"]);
                EVar.ptDeliveryAddress      = Convert.ToString(drData["DeliveryAddress"]);
                EVar.piInvoiceCusID         = Convert.ToInt32(drData["InvoiceCusID"]);
                EVar.piInvoicePerID         = Convert.ToInt32(drData["InvoicePerID"]);
                EVar.psInvoiceAttention     = Convert.ToString(drData["InvoiceAttention"]);
                EVar.psInvoiceTo            = Convert.ToString(drData["InvoiceTo"]);
                EVar.ptInvoiceAddress       = Convert.ToString(drData["InvoiceAddress"]);
                EVar.ptOrderRemark          = Convert.ToString(drData["OrderRemark"]);
                EVar.pbInvoiceAfterInstClear = Convert.ToBoolean(drData["InvoiceAfterInstClear"]);
                EVar.pbOrderInstPrint       = Convert.ToBoolean(drData["OrderInstPrint"]);
                EVar.pbOrderInstClear       = Convert.ToBoolean(drData["OrderInstClear"]);
                // NVar.DATA_READ becomes true only after every column has converted, so it marks a
                // complete read.
                NVar.DATA_READ = true;
            }
        }
        /// <summary>
        /// Loads one order line into EVar. It also overwrites EVar.piOrderInstID, which 新客戶訂單指示
        /// uses for its output, so a newly created instruction id must be taken before any line is
        /// read.
        /// </summary>
        static public void 讀客戶訂單(int iOrderID)
        {
            EVar.piOrderInstID = 0; EVar.piPriceID = 0; EVar.pdOrderQuantity = 0M; EVar.pmOrderPrice = 0M;
            EVar.pmOrderFee = 0M; EVar.pcOrderCharge = 0M; EVar.pyOrderETA = DateTime.Today;
            EVar.pdClearQuantity = 0M; EVar.ptOrderNote = "";
            EVar.pbOrderClear = false;
            NVar.DATA_READ = false;
            // OrderID >0 in the WHERE clause keeps ids of 0 or below from matching any row.
            EVar.selQuery = "SELECT OrderInstID, PriceID, OrderQuantity, OrderPrice, OrderFee, OrderCharge, OrderETA, ClearQuantity, OrderNote, OrderClear FROM CustomerOrder WHERE OrderID >0 AND OrderID=" + iOrderID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Order Item"), NEnum.POP.空白);
            if (NVar.SUCCESS == true)
            {
                EVar.piOrderInstID  = Convert.ToInt32(drData["OrderInstID"]);
                EVar.piPriceID      = Convert.ToInt32(drData["PriceID"]);
                EVar.pdOrderQuantity = Convert.ToDecimal(drData["OrderQuantity"]);
                EVar.pmOrderPrice   = Convert.ToDecimal(drData["OrderPrice"]);
                EVar.pmOrderFee     = Convert.ToDecimal(drData["OrderFee"]);
                EVar.pcOrderCharge  = Convert.ToDecimal(drData["OrderCharge"]);
                EVar.pyOrderETA     = Convert.ToDateTime(drData["OrderETA"]);
                EVar.pdClearQuantity = Convert.ToDecimal(drData["ClearQuantity"]);
                EVar.ptOrderNote    = Convert.ToString(drData["OrderNote"]);
                EVar.pbOrderClear   = Convert.ToBoolean(drData["OrderClear"]);
                NVar.DATA_READ = true;
            }
        }
        /// <summary>
        /// Sums DeliveryQuantity over delivery rows whose VarianceInstID is 0, leaving variance
        /// rows out. 0M is the fallback argument, which both 改客戶訂單 and 驗客戶訂單_已清完 compare against.
        /// </summary>
        static public decimal 算客戶訂單_總交貨(int iOrderID)
        {
            EVar.selQuery = "SELECT sum(DeliveryQuantity) FROM DeliveryOrder WHERE VarianceInstID=0 AND OrderID=" + iOrderID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Customer Order's Total Delivery Quantity"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Adds up the view's OrderTaxedSum over every line of the instruction.
        /// </summary>
        static public decimal 算客戶訂單指示_稅後小計(int iOrderInstID)
        {
            EVar.selQuery = "SELECT sum(OrderTaxedSum) AS TotalOrderTaxedSum FROM vCustomerOrder_Price_Store WHERE OrderInstID=" + iOrderInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Customer Order Taxed Total"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Grand total = sum of the discounted line totals + the instruction surcharge.
        /// OrderSurcharge is an instruction column, so when each line row of the view carries it,
        /// avg counts it once: three lines of 100 with a surcharge of 20 give 300 + 20 = 320, where
        /// sum would give 360.
        /// </summary>
        static public decimal 算客戶訂單指示稅後總額(int iOrderInstID)
        {
            EVar.selQuery = "SELECT sum(OrderDiscountSum) + avg(OrderSurcharge) AS OrderGrandTotal FROM vCustomerOrder_Price_Store WHERE OrderInstID=" + iOrderInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Customer Order Grand Total"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Returns true when no open tangible line of the instruction at this store is short of
        /// stock. The query looks for a shortage row, and finding one makes the method return
        /// false, so the answer is the inverse of the shortage check.
        /// </summary>
        static public bool 查客戶訂單指示_全有存貨(int iOrderInstID, int iProductStoreOrgID)
        {
            // The query text starts at the column name without SELECT, as in every 查有無 call in
            // this class. Rows with a NULL ProductStoreOrgID count for any store.
            EVar.selQuery = " OrderInstID FROM vCustomerOrder_Price_Store WHERE IntangibleItem=0 AND ProductStock < OrderBalance AND OrderClear=0 AND OrderInstID=" + iOrderInstID.ToString() + " AND (ProductStoreOrgID IS NULL OR ProductStoreOrgID=" + iProductStoreOrgID.ToString() + ")";
            if (NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Customer Order all have stock"), false, NEnum.POP.空白))
            { return false; } else return true;
        }
        /// <summary>
        /// Checks whether another line of the same instruction (a different OrderID) has the same
        /// price id, price, fee, charge and ETA date. Such a line is one that 積客戶訂單 would have
        /// merged into, so an edit that creates one duplicates it.
        /// </summary>
        static public bool 查客戶訂單_重複(int iOrderID, int iOrderInstID, int iPriceID, decimal mOrderPrice, decimal mOrderFee, decimal cOrderCharge, DateTime yOrderETA)
        {
            StringBuilder sb = new StringBuilder();
            // OrderID<> excludes the line being edited, so a line never counts as a duplicate of
            // itself; pass 0 to check a line that does not exist yet.
            sb.Append(" OrderID FROM CustomerOrder WHERE OrderID<>"            + iOrderID.ToString());
            sb.Append(" AND OrderInstID="   + iOrderInstID.ToString());
            sb.Append(" AND PriceID="       + iPriceID.ToString());
            sb.Append(" AND OrderPrice="    + mOrderPrice.ToString());
            sb.Append(" AND OrderFee="      + mOrderFee.ToString());
            sb.Append(" AND OrderCharge="   + cOrderCharge.ToString());
            sb.Append(" AND OrderETA='"     + yOrderETA.Date.ToString("yyy-MM-dd").ToString() + "'");
            return NSQL.查有無(sb.ToString(), ESystem.譯句子("Check Order Item Duplicated"), true, NEnum.POP.空白);
        }
        #endregion

        #region 產品交貨指示 DeliveryOrderInstruction
        /// <summary>
        /// Creates a delivery instruction in the same way as the order instruction: look up the
        /// number, insert with a new id on a negative result, set NVar.EXIST quietly for 檢碼 or 顯示
        /// callers, or show error dialogs. The lookup here is given only the delivery number,
        /// without the customer. The new id is left in EVar.piDeliveryInstID.
        /// </summary>
        static public void 新產品交貨指示(int iCustomerID, int iShipID, int EMPLOYEE_ID, int ORGANIZATION_ID, string sDeliveryNo, DateTime yDeliveryDate, int iDeliveryPerID, string sDeliveryAttention, string sDeliveryTo, string tDeliveryAddress, string tDeliveryRemark, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("New DeliveryOrderInstruction");
            EVar.piDeliveryInstID = -1; NVar.EXIST = false; NVar.SUCCESS = false;
            if (iCustomerID > 0 && !string.IsNullOrWhiteSpace(sDeliveryNo))
            {
                // A non-negative result leaves the existing id in EVar.piDeliveryInstID, which the
                // duplicate branch below returns with.
                EVar.piDeliveryInstID = EShare.取證(EEnum.Table.DELIVERY_ORDER_INSTRUCTION, sDeliveryNo);
                if (EVar.piDeliveryInstID < 0)
                {
                    EVar.piDeliveryInstID = EShare.取下證(EEnum.Table.DELIVERY_ORDER_INSTRUCTION);
                    StringBuilder sb = new StringBuilder();
                    // DeliveryInstPrint and InstInvoiceDone are not written here; 更產品交貨指示_已列印 and
                    // 驗產品交貨指示_已發票 manage them.
                    sb.Append("INSERT INTO DeliveryOrderInstruction (DeliveryInstID, CustomerID, ShipID, EmployeeID, OrganizationID, DeliveryNo, DeliveryDate, DeliveryPerID, DeliveryAttention, DeliveryTo, DeliveryAddress, DeliveryRemark) VALUES ");
                    sb.Append("('"  + EVar.piDeliveryInstID.ToString() + "', ");
                    sb.Append("'"   + iCustomerID.ToString() + "', ");
                    sb.Append("'"   + iShipID.ToString() + "', ");
                    sb.Append("'"   + EMPLOYEE_ID.ToString() + "', ");
                    sb.Append("'"   + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sDeliveryNo.Replace("'", "''").Trim() + "', ");
                    sb.Append("'"   + yDeliveryDate.Date.ToString("yyy-MM-dd") + "', ");
                    sb.Append("'"   + iDeliveryPerID.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sDeliveryAttention.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + sDeliveryTo.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tDeliveryAddress.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tDeliveryRemark.Replace("'", "''").Trim() + "') ");
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else
                {
                    // As in the order instruction, 檢碼 or 顯示 makes a duplicate a silent NVar.EXIST
                    // = true with an early return.
                    if (ePopMessage == NEnum.POP.檢碼 || ePopMessage == NEnum.POP.顯示)
                    { NVar.EXIST = true; return; }
                    MessageBox.Show(ESystem.譯整段句子("DO No") + " '" + sDeliveryNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else MessageBox.Show(ESystem.譯整段句子("DO No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Updates the header fields of a delivery instruction. It calls 讀產品交貨指示 and then tests the
        /// EVar flags that read just filled, so the read must stay directly before the test. If the
        /// read fails, both flags keep their reset value of false and the update still runs.
        /// CustomerID and the delivery number are never written here.
        /// </summary>
        static public void 更產品交貨指示(int iDeliveryInstID, int iShipID, int EMPLOYEE_ID, DateTime yDeliveryDate, int iDeliveryPerID, string sDeliveryAttention, string sDeliveryTo, string tDeliveryAddress, string tDeliveryRemark, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update DeliveryOrderInstruction");
            NVar.SUCCESS = false;
            if (iDeliveryInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.DELIVERY_ORDER_INSTRUCTION, iDeliveryInstID))
                {
                    讀產品交貨指示(iDeliveryInstID);
                    // The update is refused once the instruction is marked printed or fully
                    // invoiced.
                    if (!EVar.pbDeliveryInstPrint && !EVar.pbInstInvoiceDone)
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE DeliveryOrderInstruction SET ");
                        sb.Append("ShipID='"                + iShipID.ToString() + "', ");
                        sb.Append("EmployeeID='"            + EMPLOYEE_ID.ToString() + "', ");
                        sb.Append("DeliveryDate='"          + yDeliveryDate.Date.ToString("yyy-MM-dd") + "', ");
                        sb.Append("DeliveryPerID='"         + iDeliveryPerID.ToString() + "', ");
                        sb.Append("DeliveryAttention= "     + NVar.SQL_N               + sDeliveryAttention.Replace("'", "''").Trim() + "', ");
                        sb.Append("DeliveryTo= "            + NVar.SQL_N               + sDeliveryTo.Replace("'", "''").Trim() + "', ");
                        sb.Append("DeliveryAddress= "       + NVar.SQL_N               + tDeliveryAddress.Replace("'", "''").Trim() + "', ");
                        sb.Append("DeliveryRemark= "        + NVar.SQL_N               + tDeliveryRemark.Replace("'", "''").Trim() + "' ");
                        sb.Append("WHERE DeliveryInstID="   + iDeliveryInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Delivery Order") + " had issued, cleared or invoiced. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("DeliveryInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("DeliveryInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Replaces only DeliveryAttention, and only while EShare.查是否_依證 does not report the
        /// delivery instruction as PRINTED.
        /// </summary>
        static public void 更產品交貨指示_收件人(int iDeliveryInstID, string sDeliveryAttention, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update DeliveryOrderInstruction Attention");
            NVar.SUCCESS = false;
            if (iDeliveryInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.DELIVERY_ORDER_INSTRUCTION, iDeliveryInstID))
                {
                    if (!EShare.查是否_依證(EEnum.Table.DELIVERY_ORDER_INSTRUCTION, iDeliveryInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE DeliveryOrderInstruction SET ");
                        sb.Append("DeliveryAttention= " + NVar.SQL_N + sDeliveryAttention.Replace("'", "''").Trim() + "' ");
                        sb.Append("WHERE DeliveryInstID="       + iDeliveryInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Delivery Order") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("DeliveryInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("DeliveryInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Writes DeliveryInstPrint from the flag given, with no state check, so it can set or
        /// clear the flag that 更產品交貨指示 and 除產品交貨指示 test.
        /// </summary>
        static public void 更產品交貨指示_已列印(int iDeliveryInstID, bool bDeliveryInstPrint, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update DeliveryOrderInstruction Printed");
            NVar.SUCCESS = false;
            if (iDeliveryInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.DELIVERY_ORDER_INSTRUCTION, iDeliveryInstID))
                {
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE DeliveryOrderInstruction SET ");
                    sb.Append("DeliveryInstPrint='" + NConvert.翻是否為一零(bDeliveryInstPrint) + "' ");
                    sb.Append("WHERE DeliveryInstID=" + iDeliveryInstID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("DeliveryInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("DeliveryInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Recomputes InstInvoiceDone from EShare.查已完成 with INST_INVOICED and writes 1 or 0. The
        /// batch methods below call it for each instruction after invoice lines change.
        /// </summary>
        static public void 驗產品交貨指示_已發票(int iDeliveryInstID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update DeliveryOrderInstruction Invoiced");
            NVar.SUCCESS = false;
            if (iDeliveryInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.DELIVERY_ORDER_INSTRUCTION, iDeliveryInstID))
                {
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE DeliveryOrderInstruction SET ");
                    sb.Append("InstInvoiceDone='" + NConvert.翻是否為一零(EShare.查已完成(EEnum.Table.DELIVERY_ORDER_INSTRUCTION, iDeliveryInstID, EEnum.Done.INST_INVOICED)) + "' ");
                    sb.Append("WHERE DeliveryInstID=" + iDeliveryInstID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("DeliveryInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("DeliveryInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Removes a delivery instruction only when EShare.查有內容 reports no content and, after
        /// 讀產品交貨指示, neither the printed nor the invoiced flag is set. The content check comes
        /// first, so an instruction that still has lines shows "has content" even if it is also
        /// printed.
        /// </summary>
        static public void 除產品交貨指示(int iDeliveryInstID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove DeliveryOrderInstruction");
            NVar.SUCCESS = false;
            if (iDeliveryInstID != 0)
            {
                if (!EShare.查有內容(EEnum.Table.DELIVERY_ORDER_INSTRUCTION, iDeliveryInstID))
                {
                    讀產品交貨指示(iDeliveryInstID);
                    if (!EVar.pbDeliveryInstPrint && !EVar.pbInstInvoiceDone)
                    {
                        EVar.selQuery = "DELETE FROM DeliveryOrderInstruction WHERE DeliveryInstID=" + iDeliveryInstID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Delivery Order") + " had issued, cleared or invoiced. " + ESystem.譯整段句子("Remove")  + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show(ESystem.譯整段句子("Delivery Order") + " has content. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("DeliveryInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion

        #region 產品交貨 DeliveryOrder
        /// <summary>
        /// Adds one delivery line for an order line to a delivery instruction. The quantity must be
        /// positive and not above the order line's balance from 算客戶訂單_餘數. EShare.取證 is then asked
        /// about the same delivery instruction and order line, and a non-negative answer refuses
        /// the add. The new id is left in EVar.piDeliveryID.
        /// </summary>
        static public void 增產品交貨(int iDeliveryInstID, int iOrderID, decimal dDeliveryQuantity, string tDeliveryNote, bool bShipFromStock, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Delivery Item");
            EVar.piDeliveryID = -1; NVar.SUCCESS = false;
            if (iDeliveryInstID > 0 && iOrderID > 0 && dDeliveryQuantity > 0)
            {
                // The balance is OrderQuantity minus the stored ClearQuantity: ordered 100 with 60
                // cleared gives 40, so 40 is accepted and 41 refused. ClearQuantity only moves
                // when 驗客戶訂單_已清完 runs, so the balance reflects deliveries up to that method's last
                // run.
                if (dDeliveryQuantity <= 算客戶訂單_餘數(iOrderID))
                {
                    StringBuilder sb = new StringBuilder();
                    // The empty strings fill the number slots of the shared lookup; the
                    // instruction and order ids are what identify an existing delivery line.
                    EVar.piDeliveryID = EShare.取證(EEnum.Table.DELIVERY_ORDER, "", "", iDeliveryInstID, iOrderID);
                    if (EVar.piDeliveryID < 0)
                    {
                        EVar.piDeliveryID = EShare.取下證(EEnum.Table.DELIVERY_ORDER);
                        // InvoiceDone, VarianceInstID and VarianceClear are not written here; the
                        // invoice methods set InvoiceDone and VarianceClear later.
                        sb.Append("INSERT INTO DeliveryOrder (DeliveryID, OrderID, DeliveryInstID, DeliveryQuantity, DeliveryNote, ShipFromStock) VALUES ");
                        sb.Append("('"  + EVar.piDeliveryID.ToString() + "', ");
                        sb.Append("'"   + iOrderID.ToString() + "', ");
                        sb.Append("'"   + iDeliveryInstID.ToString() + "', ");
                        sb.Append("'"   + dDeliveryQuantity.ToString() + "', ");
                        sb.Append(NVar.SQL_N + tDeliveryNote.Replace("'", "''").Trim() + "', ");
                        sb.Append("'"   + NConvert.翻是否為一零(bShipFromStock) + "') ");
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Delivery Item") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show(ESystem.譯整段句子("Delivery Quantity") + " more than " + ESystem.譯整段句子("Customer Order") + " Balance.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show(ESystem.譯整段句子("Delivery Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Corrects a delivery line's quantity, note and ship-from-stock flag unless 讀產品交貨 shows
        /// the line as invoiced. Only the increase over the stored quantity is checked against the
        /// order balance.
        /// </summary>
        static public void 改產品交貨(int iDeliveryID, int iOrderID, decimal dDeliveryQuantity, string tDeliveryNote, bool bShipFromStock, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct DeliveryOrder");
            NVar.SUCCESS = false;
            if (iDeliveryID > 0 && dDeliveryQuantity > 0)
            {
                if (EShare.查存在(EEnum.Table.DELIVERY_ORDER, iDeliveryID))
                {
                    // The read fills EVar.pdDeliveryQuantity and EVar.pbInvoiceDone, which both
                    // tests below use, so it must come before them.
                    讀產品交貨(iDeliveryID);
                    if (!EVar.pbInvoiceDone)
                    {
                        // Example: stored 20, new 30, balance 5: the increase of 10 is more than 5
                        // and is refused, while a new quantity of 24 passes. A decrease gives a
                        // negative increase and passes whenever the balance is not negative. The
                        // balance is taken from the caller's iOrderID, not from EVar.piOrderID
                        // filled by the read.
                        if (dDeliveryQuantity - EVar.pdDeliveryQuantity <= 算客戶訂單_餘數(iOrderID))
                        {
                            StringBuilder sb = new StringBuilder();
                            sb.Append("UPDATE DeliveryOrder SET ");
                            sb.Append("DeliveryQuantity='"          + dDeliveryQuantity.ToString() + "', ");
                            sb.Append("DeliveryNote= "              + NVar.SQL_N                  + tDeliveryNote.Replace("'", "''").Trim() + "', ");
                            sb.Append("ShipFromStock='"             + NConvert.翻是否為一零(bShipFromStock) + "' ");
                            sb.Append("WHERE DeliveryID="           + iDeliveryID.ToString());
                            NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                        }
                        else MessageBox.Show(ESystem.譯整段句子("Delivery Quantity") + " increment more than " + ESystem.譯整段句子("Customer Order") + " Balance.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Delivery Item") + " had cleared or invoiced. Correct is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("DeliveryID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else  MessageBox.Show(ESystem.譯整段句子("Delivery Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Writes InvoiceDone on one delivery line with no other check. 標產品交貨_已發票_依客戶訂單指示 calls it
        /// for each line of an order instruction.
        /// </summary>
        static public void 改產品交貨_已發票(int iDeliveryID, bool bInvoiceDone, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct DeliveryOrder Invoiced");
            NVar.SUCCESS = false;
            if (iDeliveryID > 0)
            {
                if (EShare.查存在(EEnum.Table.DELIVERY_ORDER, iDeliveryID))
                {
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE DeliveryOrder SET ");
                    sb.Append("InvoiceDone='"   + NConvert.翻是否為一零(bInvoiceDone) + "' ");
                    sb.Append("WHERE DeliveryID=" + iDeliveryID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("DeliveryID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("DeliveryID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Deletes one delivery line by id. No invoiced or stock state is checked here, so any
        /// ProductStore row tied to the delivery is not touched by this method.
        /// </summary>
        static public void 刪產品交貨(int iDeliveryID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete DeliveryOrder");
            NVar.SUCCESS = false;
            if (iDeliveryID != 0)
            {
                EVar.selQuery = "DELETE FROM DeliveryOrder WHERE DeliveryID=" + iDeliveryID.ToString();
                NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.空白);
            }
            else MessageBox.Show("DeliveryID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Returns the earliest stock-movement date among the ship-from-stock lines of the delivery
        /// instruction, found through the ProductStore rows that carry their DeliveryID.
        /// </summary>
        static public DateTime 取產品交貨指示_最早直接出倉日(int iDeliveryInstID)
        {
            EVar.selQuery = "SELECT min(ProductStoreDate) FROM DeliveryOrder INNER JOIN ProductStore ON DeliveryOrder.DeliveryID = ProductStore.DeliveryID WHERE ShipFromStock=1 AND DeliveryInstID=" + iDeliveryInstID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Ship-From-Stock Date"), new DateTime(2078, 12, 31), NEnum.POP.空白);
        }
        /// <summary>
        /// Joins delivery lines to invoice lines and then to their invoice instructions, returning
        /// the earliest InvoiceDate for the delivery instruction.
        /// </summary>
        static public DateTime 取產品交貨指示_最早發票日(int iDeliveryInstID)
        {
            EVar.selQuery = "SELECT min(InvoiceDate) FROM DeliveryOrder INNER JOIN CustomerInvoice ON DeliveryOrder.DeliveryID = CustomerInvoice.DeliveryID INNER JOIN CustomerInvoiceInstruction ON CustomerInvoice.InvoiceInstID = CustomerInvoiceInstruction.InvoiceInstID WHERE DeliveryInstID=" + iDeliveryInstID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Invoice Date"), new DateTime(2078, 12, 31), NEnum.POP.空白);
        }
        /// <summary>
        /// Lists the delivery lines not yet invoiced, with their order ids and product tolerance.
        /// DISTINCT keeps one row for each identical combination the view returns.
        /// </summary>
        static public DataSet 選產品交貨_未發票(int iDeliveryInstID)
        {
            EVar.selQuery = "SELECT DISTINCT DeliveryID, OrderInstID, OrderID, ProductID, DeliveryQuantity, ProductTolerance, ShipFromStock FROM vDeliveryOrder_Value WHERE DeliveryID >0 AND InvoiceDone=0 AND DeliveryInstID=" + iDeliveryInstID.ToString();
            return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Delivery Ordre not yet Invoice"), 0, 0, NEnum.POP.空白);
        }
        /// <summary>
        /// Loads a delivery instruction into shared EVar fields. piCustomerID, piShipID and the
        /// delivery contact fields are shared with the order, invoice and sale reads, so each of
        /// those reads overwrites values loaded here.
        /// </summary>
        static public void 讀產品交貨指示(int iDeliveryInstID)
        {
            EVar.piCustomerID = 0; EVar.piShipID = -1; EVar.pyDeliveryDate = DateTime.Today;
            EVar.piDeliveryPerID = 0; EVar.psDeliveryAttention = ""; EVar.psDeliveryTo = "";
            EVar.ptDeliveryAddress = ""; EVar.ptDeliveryRemark = "";
            EVar.pbDeliveryInstPrint = false; EVar.pbInstInvoiceDone = false; 
            NVar.DATA_READ = false;
            // DeliveryInstID >0 in the WHERE clause means an id of 0 or below never returns a row,
            // leaving the reset defaults.
            EVar.selQuery = "SELECT CustomerID, ShipID, DeliveryDate, DeliveryPerID, DeliveryAttention, DeliveryTo, DeliveryAddress, DeliveryRemark, DeliveryInstPrint, InstInvoiceDone FROM DeliveryOrderInstruction WHERE DeliveryInstID >0 AND DeliveryInstID=" + iDeliveryInstID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Delivery Order"), NEnum.POP.空白);
            if (NVar.SUCCESS == true)
            {
                EVar.piCustomerID           = Convert.ToInt32(drData["CustomerID"]);
                EVar.piShipID               = Convert.ToInt32(drData["ShipID"]);
                EVar.pyDeliveryDate         = Convert.ToDateTime(drData["DeliveryDate"]);
                EVar.piDeliveryPerID        = Convert.ToInt32(drData["DeliveryPerID"]);
                EVar.psDeliveryAttention    = Convert.ToString(drData["DeliveryAttention"]);
                EVar.psDeliveryTo           = Convert.ToString(drData["DeliveryTo"]);
                EVar.ptDeliveryAddress      = Convert.ToString(drData["DeliveryAddress"]);
                EVar.ptDeliveryRemark       = Convert.ToString(drData["DeliveryRemark"]);
                EVar.pbDeliveryInstPrint    = Convert.ToBoolean(drData["DeliveryInstPrint"]);
                EVar.pbInstInvoiceDone      = Convert.ToBoolean(drData["InstInvoiceDone"]);
                NVar.DATA_READ = true;
            }
        }
        /// <summary>
        /// Loads one delivery line. It writes EVar.piOrderID, the same field that 增客戶訂單 and 積客戶訂單
        /// use for their result, and it leaves EVar.piDeliveryID untouched.
        /// </summary>
        static public void 讀產品交貨(int iDeliveryID)
        {
            EVar.piOrderID = 0; EVar.pdDeliveryQuantity = 0M;
            EVar.pbShipFromStock = false; EVar.pbInvoiceDone = false; 
            NVar.DATA_READ = false;
            // Unlike the other reads, this WHERE has no DeliveryID >0 term, so an id of 0 is
            // looked up like any other id.
            EVar.selQuery = "SELECT OrderID, DeliveryQuantity, ShipFromStock, InvoiceDone FROM DeliveryOrder WHERE DeliveryID=" + iDeliveryID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Delivery item"), NEnum.POP.空白);
            if (NVar.SUCCESS == true)
            {
                EVar.piOrderID          = Convert.ToInt32(drData["OrderID"]);
                EVar.pdDeliveryQuantity = Convert.ToDecimal(drData["DeliveryQuantity"]);
                EVar.pbShipFromStock    = Convert.ToBoolean(drData["ShipFromStock"]);
                EVar.pbInvoiceDone      = Convert.ToBoolean(drData["InvoiceDone"]);
                NVar.DATA_READ = true;
            }
        }
        /// <summary>
        /// Computes OrderQuantity - ClearQuantity for one line. 0M is the fallback argument; a
        /// balance of 0 makes 增產品交貨 refuse every positive quantity.
        /// </summary>
        static public decimal 算客戶訂單_餘數(int iOrderID)
        {
            EVar.selQuery = "SELECT OrderQuantity - ClearQuantity AS OrderBalance FROM CustomerOrder WHERE OrderID=" + iOrderID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Order Balance"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Sets InvoiceDone to the given value on each delivery line of an order instruction, with
        /// one 改產品交貨_已發票 call per distinct DeliveryID. An exception in the loop, such as one from a
        /// null table, shows its message and stops the remaining lines.
        /// </summary>
        static public void 標產品交貨_已發票_依客戶訂單指示(int iOrderInstID, bool bInvoiceDone)
        {
            EVar.selQuery = "SELECT DISTINCT DeliveryID FROM vDeliveryOrder_Value WHERE OrderInstID=" + iOrderInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Mark Delivery Item Invoiced by Order"), 0, 0, "", "", "", NEnum.POP.空白);
            try
            {
                foreach (DataRow drData in dtData.Rows)
                { 改產品交貨_已發票(Convert.ToInt32(drData["DeliveryID"]), bInvoiceDone, NEnum.POP.空白); }
            }
            catch (Exception ex) { MessageBox.Show(ex.Message, ESystem.譯句子("Mark Delivery Item Invoiced by Order")); }
        }
        /// <summary>
        /// Reruns 驗產品交貨指示_已發票 for each distinct delivery instruction linked to the order
        /// instruction, so their InstInvoiceDone flags follow the current invoice lines.
        /// </summary>
        static public void 驗產品交貨指示_已發票_依客戶訂單指示(int iOrderInstID)
        {
            EVar.selQuery = "SELECT DISTINCT DeliveryInstID FROM vDeliveryOrder_Value WHERE OrderInstID=" + iOrderInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Verify Delivery Order Invoiced by Order"), 0, 0, "", "", "", NEnum.POP.空白);
            try
            {
                foreach (DataRow drData in dtData.Rows)
                { 驗產品交貨指示_已發票(Convert.ToInt32(drData["DeliveryInstID"]), NEnum.POP.空白); }
            }
            catch (Exception ex) { MessageBox.Show(ex.Message, ESystem.譯句子("Verify Delivery Order Invoiced by Order")); }
        }
        /// <summary>
        /// Does the same recomputation as the order-based version, but selects the delivery
        /// instructions through an invoice instruction instead.
        /// </summary>
        static public void 驗產品交貨指示_已發票_依客戶發票指示(int iInvoiceInstID)
        {
            EVar.selQuery = "SELECT DISTINCT DeliveryInstID FROM vDeliveryOrder_Value WHERE InvoiceInstID=" + iInvoiceInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Verify Delivery Order Invoiced by Invoice"), 0, 0, "", "", "", NEnum.POP.空白);
            try
            {
                foreach (DataRow drData in dtData.Rows)
                { 驗產品交貨指示_已發票(Convert.ToInt32(drData["DeliveryInstID"]), NEnum.POP.空白); }
            }
            catch (Exception ex) { MessageBox.Show(ex.Message, ESystem.譯句子("Verify Delivery Order Invoiced by Invoice")); }
        }
        /// <summary>
        /// Reports whether the order instruction has any uninvoiced delivery line billed to the
        /// given invoice customer.
        /// </summary>
        static public bool 查產品交貨_含未發票_客戶訂單指示(int iInvoiceCusID, int iOrderInstID)
        {
            EVar.selQuery = " DeliveryID FROM vDeliveryOrder_Value WHERE InvoiceDone=0 AND InvoiceCusID=" + iInvoiceCusID.ToString() +
                                                                  " AND OrderInstID=" + iOrderInstID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check uninvoice Delivery Item by Order"), true, NEnum.POP.空白);
        }
        /// <summary>
        /// Same test as above, but limited to one delivery instruction instead of one order
        /// instruction.
        /// </summary>
        static public bool 查產品交貨_含未發票_產品交貨指示(int iInvoiceCusID, int iDeliveryInstID)
        {
            EVar.selQuery = " DeliveryID FROM vDeliveryOrder_Value WHERE InvoiceDone=0 AND InvoiceCusID=" + iInvoiceCusID.ToString() +
                                                                  " AND DeliveryInstID=" + iDeliveryInstID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check uninvoice Delivery Item by DO"), true, NEnum.POP.空白);
        }
        /// <summary>
        /// Reports whether any line of the delivery instruction belongs to the order instruction,
        /// using the vDeliveryOrder_CustomerOrder view.
        /// </summary>
        static public bool 查產品交貨指示_有客戶訂單指示(int iDeliveryInstID, int iOrderInstID)
        {
            EVar.selQuery = " OrderID FROM vDeliveryOrder_CustomerOrder WHERE DeliveryInstID=" + iDeliveryInstID.ToString() + " AND OrderInstID=" + iOrderInstID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Delivery Order with Customer Invoice"), true, NEnum.POP.空白);
        }
        /// <summary>
        /// Counts delivery lines with a positive VarianceInstID; any count above zero gives true,
        /// and 0 is the fallback argument.
        /// </summary>
        static public bool 查產品交貨指示_含交貨不符(int iDeliveryInstID)
        {
            EVar.selQuery = "SELECT count(DeliveryID) FROM DeliveryOrder WHERE VarianceInstID >0 AND DeliveryInstID=" + iDeliveryInstID.ToString();
            if (NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Check Delivery Order contain Variance"), 0, NEnum.POP.空白) > 0) { return true; } else return false;
        }
        /// <summary>
        /// Same count as above, but limited to one order line within the delivery instruction.
        /// </summary>
        static public bool 查產品交貨_含交貨不符(int iDeliveryInstID, int iOrderID)
        {
            EVar.selQuery = "SELECT count(DeliveryID) FROM DeliveryOrder WHERE VarianceInstID >0 AND DeliveryInstID=" + iDeliveryInstID.ToString() + " AND OrderID=" + iOrderID.ToString();
            if (NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Check Delivery Item contain Variance"), 0, NEnum.POP.空白) > 0) { return true; } else return false;
        }
        #endregion

        #region 客戶發票指示 CustomerInvoiceInstruction
        /// <summary>
        /// Creates a customer invoice instruction in the same way as the other create methods: look
        /// up the number, insert on a negative result, set NVar.EXIST quietly for 檢碼 or 顯示 callers,
        /// otherwise show error dialogs. The new id is left in EVar.piInvoiceInstID.
        /// </summary>
        static public void 新客戶發票指示(int iCustomerID, int iPaymentID, int EMPLOYEE_ID, int ORGANIZATION_ID, string sInvoiceNo, DateTime yInvoiceDate, DateTime yCollectionDate, int iInvoicePerID, string sInvoiceAttention, string sInvoiceTo, string tInvoiceAddress, string tInvoiceRemark, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("New CustomerInvoiceInstruction");
            EVar.piInvoiceInstID = -1; NVar.EXIST = false; NVar.SUCCESS = false;
            if (iCustomerID > 0 && !string.IsNullOrWhiteSpace(sInvoiceNo))
            {
                EVar.piInvoiceInstID = EShare.取證(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, sInvoiceNo);
                if (EVar.piInvoiceInstID < 0)
                {
                    EVar.piInvoiceInstID = EShare.取下證(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION);
                    StringBuilder sb = new StringBuilder();
                    // InvoiceInstAmount, InvoiceInstReceived, InvoiceInstPrint and CollectionDone
                    // are not written here; the amount, receipt and print methods below set them.
                    sb.Append("INSERT INTO CustomerInvoiceInstruction (InvoiceInstID, CustomerID, PaymentID, EmployeeID, OrganizationID, InvoiceNo, InvoiceDate, CollectionDate, InvoicePerID, InvoiceAttention, InvoiceTo, InvoiceAddress, InvoiceRemark) VALUES ");
                    sb.Append("('" + EVar.piInvoiceInstID.ToString() + "', ");
                    sb.Append("'"   + iCustomerID.ToString() + "', ");
                    sb.Append("'"   + iPaymentID.ToString() + "', ");
                    sb.Append("'"   + EMPLOYEE_ID.ToString() + "', ");
                    sb.Append("'"   + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sInvoiceNo.Replace("'", "''").Trim() + "', ");
                    sb.Append("'"   + yInvoiceDate.Date.ToString("yyy-MM-dd") + "', ");
                    sb.Append("'"   + yCollectionDate.Date.ToString("yyy-MM-dd") + "', ");
                    sb.Append("'"   + iInvoicePerID.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sInvoiceAttention.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + sInvoiceTo.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tInvoiceAddress.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tInvoiceRemark.Replace("'", "''").Trim() + "') ");
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else
                {
                    if (ePopMessage == NEnum.POP.檢碼 || ePopMessage == NEnum.POP.顯示)
                    { NVar.EXIST = true; return; }
                    MessageBox.Show(ESystem.譯整段句子("Invoice No") + " '" + sInvoiceNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else MessageBox.Show(ESystem.譯整段句子("Invoice No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Updates the header fields of an invoice instruction after 讀客戶發票指示 fills the flags it
        /// tests. The update is refused once the instruction is printed or collection is done.
        /// CustomerID and the invoice number are never changed here.
        /// </summary>
        static public void 更客戶發票指示(int iInvoiceInstID, int iPaymentID, int EMPLOYEE_ID, DateTime yInvoiceDate, DateTime yCollectionDate, int iInvoicePerID, string sInvoiceAttention, string sInvoiceTo, string tInvoiceAddress, string tInvoiceRemark, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerInvoiceInstruction");
            NVar.SUCCESS = false;
            if (iInvoiceInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, iInvoiceInstID))
                {
                    讀客戶發票指示(iInvoiceInstID);
                    // If the read fails, both flags keep their reset value of false, so this test
                    // lets the update through.
                    if (!EVar.pbInvoiceInstPrint && !EVar.pbCollectionDone)
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE CustomerInvoiceInstruction SET ");
                        sb.Append("PaymentID='"             + iPaymentID.ToString() + "', ");
                        sb.Append("EmployeeID='"            + EMPLOYEE_ID.ToString() + "', ");
                        sb.Append("InvoiceDate='"           + yInvoiceDate.Date.ToString("yyy-MM-dd") + "', ");
                        sb.Append("CollectionDate='"        + yCollectionDate.Date.ToString("yyy-MM-dd") + "', ");
                        sb.Append("InvoicePerID='"          + iInvoicePerID.ToString() + "', ");
                        sb.Append("InvoiceAttention= "      + NVar.SQL_N + sInvoiceAttention.Replace("'", "''").Trim() + "', ");
                        sb.Append("InvoiceTo= "             + NVar.SQL_N + sInvoiceTo.Replace("'", "''").Trim() + "', ");
                        sb.Append("InvoiceAddress= "        + NVar.SQL_N + tInvoiceAddress.Replace("'", "''").Trim() + "', ");
                        sb.Append("InvoiceRemark= "         + NVar.SQL_N + tInvoiceRemark.Replace("'", "''").Trim() + "' ");
                        sb.Append("WHERE InvoiceInstID="    + iInvoiceInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Customer Invoice") + " had issued or collected. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("InvoiceInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("InvoiceInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Replaces only InvoiceAttention. The printed flag comes from 讀客戶發票指示 here, not from
        /// EShare, and collection state is not checked.
        /// </summary>
        static public void 更客戶發票指示_收件人(int iInvoiceInstID, string sInvoiceAttention, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerInvoiceInstruction Attention");
            NVar.SUCCESS = false;
            if (iInvoiceInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, iInvoiceInstID))
                {
                    讀客戶發票指示(iInvoiceInstID);
                    if (!EVar.pbInvoiceInstPrint)
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE CustomerInvoiceInstruction SET ");
                        sb.Append("InvoiceAttention= " + NVar.SQL_N + sInvoiceAttention.Replace("'", "''").Trim() + "' ");
                        sb.Append("WHERE InvoiceInstID=" + iInvoiceInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Customer Invoice") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("InvoiceInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("InvoiceInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Writes InvoiceInstPrint from the flag given, with no state check, so it can set or clear
        /// the flag the guarded methods test.
        /// </summary>
        static public void 更客戶發票指示_已列印(int iInvoiceInstID, bool bInvoiceInstPrint, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerInvoiceInstruction Printed");
            NVar.SUCCESS = false;
            if (iInvoiceInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, iInvoiceInstID))
                {
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE CustomerInvoiceInstruction SET InvoiceInstPrint='" + NConvert.翻是否為一零(bInvoiceInstPrint) + "' ");
                    sb.Append("WHERE InvoiceInstID=" + iInvoiceInstID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("InvoiceInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("InvoiceInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Writes a new InvoiceInstAmount and recomputes CollectionDone against the received amount
        /// that 讀客戶發票指示 loaded just before. Collection counts as done only when the instruction has
        /// content and both amounts are exactly equal: 500 with 500 received sets 1, while 500 with
        /// 499.99 received, or with no invoice lines, sets 0.
        /// </summary>
        static public void 更客戶發票指示總額_驗已收款(int iInvoiceInstID, decimal mInvoiceInstAmount, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerInvoiceInstruction InvoiceAmount verify InvoicePaymentDone");
            NVar.SUCCESS = false;
            if (iInvoiceInstID > 0 && mInvoiceInstAmount >= 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, iInvoiceInstID))
                {
                    // The read must come before the comparison on the line below, which uses
                    // EVar.pmInvoiceInstReceived.
                    讀客戶發票指示(iInvoiceInstID);
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE CustomerInvoiceInstruction SET ");
                    sb.Append("InvoiceInstAmount='"     + mInvoiceInstAmount.ToString() + "', ");
                    if (EShare.查有內容(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, iInvoiceInstID) && mInvoiceInstAmount == EVar.pmInvoiceInstReceived)
                    {
                        sb.Append("CollectionDone='1' ");
                    }
                    else
                    {
                        sb.Append("CollectionDone='0' ");
                    }
                    sb.Append("WHERE InvoiceInstID=" + iInvoiceInstID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("InvoiceInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("InvoiceInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Works in one of two modes, chosen by iInvoiceInstID. With a positive id it stores the
        /// received amount for one instruction and recomputes CollectionDone against the stored
        /// amount, mirroring the amount update. With an id of 0 or below and a positive customer
        /// id, it marks every instruction of that customer whose CollectionDate is on or before
        /// yTillCollectionDate as fully received.
        /// </summary>
        static public void 更客戶發票指示收款_驗已收款(int iCustomerID, int iInvoiceInstID, int ORGANIZATION_ID, DateTime yTillCollectionDate, decimal mInvoiceInstReceived, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update CustomerInvoiceInstruction InvoicePaid verify InvoicePaymentDone");
            NVar.SUCCESS = false;
            if (iInvoiceInstID > 0)
            {
                // A negative receipt is refused with the grand-total message; zero is allowed and
                // simply leaves the instruction open unless its amount is also zero.
                if (mInvoiceInstReceived >= 0)
                {
                    if (EShare.查存在(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, iInvoiceInstID))
                    {
                        // The read fills EVar.pmInvoiceInstAmount for the comparison below.
                        讀客戶發票指示(iInvoiceInstID);
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE CustomerInvoiceInstruction SET ");
                        sb.Append("InvoiceInstReceived='" + mInvoiceInstReceived.ToString() + "', ");
                        // Collection is done only when the instruction has content and the receipt
                        // equals the stored amount: stored 800, received 800 gives 1; received 300
                        // gives 0, so a partial payment keeps the instruction open.
                        if (EShare.查有內容(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, iInvoiceInstID) && EVar.pmInvoiceInstAmount == mInvoiceInstReceived)
                        {
                            sb.Append("CollectionDone='1' ");
                        }
                        else
                        {
                            sb.Append("CollectionDone='0' ");
                        }
                        sb.Append("WHERE InvoiceInstID=" + iInvoiceInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show("InvoiceInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show(ESystem.譯整段句子("Grand Total") + " MUST NOT less than Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else
            {
                // This bulk branch is reached only when iInvoiceInstID is 0 or below, and it then
                // needs a positive customer id.
                if (iCustomerID > 0)
                {
                    // The long 查存在 call is given the customer and the cut-off date. When it finds
                    // nothing, the error shows the date formatted with NVar.FORMAT_DATE and
                    // nothing is written.
                    if (EShare.查存在(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, 0, "", "", iCustomerID, 0, 0, 0, yTillCollectionDate))
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE CustomerInvoiceInstruction SET ");
                        // Each row's own amount is copied into its received column, so every
                        // matching instruction reads as paid in full, whatever partial receipts it
                        // had before.
                        sb.Append("InvoiceInstReceived = InvoiceInstAmount, ");
                        sb.Append("CollectionDone='1' ");
                        sb.Append("WHERE CustomerID=" + iCustomerID.ToString());
                        // The cut-off date is inclusive, so instructions due on that very day are
                        // also marked as collected.
                        sb.Append(" AND CollectionDate <='" + yTillCollectionDate.Date.ToString("yyy-MM-dd") + "' ");
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show("Collection Date '" + Strings.Format(yTillCollectionDate, NVar.FORMAT_DATE) + "' NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("CustomerID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Removes an invoice instruction only when EShare.查有內容 reports no lines and the
        /// instruction is neither printed nor collected. The content check comes first, so an
        /// instruction with lines always gets the "has content" message.
        /// </summary>
        static public void 除客戶發票指示(int iInvoiceInstID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove CustomerInvoiceInstruction");
            NVar.SUCCESS = false;
            if (iInvoiceInstID != 0)
            {
                if (!EShare.查有內容(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, iInvoiceInstID))
                {
                    讀客戶發票指示(iInvoiceInstID);
                    if (!EVar.pbInvoiceInstPrint && !EVar.pbCollectionDone)
                    {
                        EVar.selQuery = "DELETE FROM CustomerInvoiceInstruction WHERE InvoiceInstID=" + iInvoiceInstID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Customer Invoice") + " had issued or collected. " + ESystem.譯整段句子("Remove")  + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show(ESystem.譯整段句子("Customer Invoice") + " has content. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("InvoiceInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion

        #region 客戶發票 CustomerInvoice
        /// <summary>
        /// Adds one invoice line for one delivery line and marks that delivery as invoiced in the
        /// same batch. The add is refused when an invoice line already exists for the delivery,
        /// when the invoice instruction reports COLLECTION_DONE, or when 查客戶發票_可發票 says the order
        /// must be fully delivered first. The new id is left in EVar.piInvoiceID.
        /// </summary>
        static public void 增客戶發票_標產品交貨_已發票及解決(int iInvoiceInstID, int iDeliveryID, decimal mInvoiceDiscountSum, string tInvoiceNote, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Add CustomerInvoice");
            NVar.SUCCESS = false; EVar.piInvoiceID = -1; NVar.SUCCESS = false;
            if (iInvoiceInstID > 0 && iDeliveryID > 0)
            {
                // The lookup is keyed on the delivery id alone, so a delivery line that already
                // has an invoice line under any invoice instruction gives a non-negative id and is
                // refused.
                EVar.piInvoiceID = EShare.取證(EEnum.Table.CUSTOMER_INVOICE, "", "", iDeliveryID);
                if (EVar.piInvoiceID < 0)
                {
                    if (!EShare.查是否_依證(EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION, iInvoiceInstID, 0, EEnum.GetBoolean.COLLECTION_DONE))
                    {
                        // Eligibility means the order instruction either does not wait for
                        // clearance (InvoiceAfterInstClear=0) or has OrderInstClear=1.
                        if (查客戶發票_可發票(iDeliveryID))
                        {
                            EVar.piInvoiceID = EShare.取下證(EEnum.Table.CUSTOMER_INVOICE);
                            StringBuilder sb = new StringBuilder();
                            // In SQL Server, SET XACT_ABORT ON makes a runtime error roll back the
                            // whole transaction, so the invoice insert and the delivery update
                            // succeed or fail together. Without it, a failed update could leave an
                            // invoice line on a delivery still marked as not invoiced.
                            sb.Append("SET XACT_ABORT ON; BEGIN TRAN; ");
                            sb.Append("INSERT INTO CustomerInvoice (InvoiceID, InvoiceInstID, DeliveryID, InvoiceDiscountSum, InvoiceNote) VALUES ");
                            sb.Append("('" + EVar.piInvoiceID.ToString() + "', ");
                            sb.Append("'" + iInvoiceInstID.ToString() + "', ");
                            sb.Append("'" + iDeliveryID.ToString() + "', ");
                            sb.Append("'" + mInvoiceDiscountSum.ToString() + "', ");
                            sb.Append(NVar.SQL_N + tInvoiceNote.Replace("'", "''").Trim() + "'); ");
                            sb.Append("UPDATE DeliveryOrder SET ");
                            // A delivery flagged TO_CREDIT also gets VarianceClear=1 when it is
                            // invoiced; 刪客戶發票_標產品交貨_已發票及解決 sets it back to 0 when the invoice line
                            // is removed.
                            if (EShare.查是否_依證(EEnum.Table.DELIVERY_ORDER, iDeliveryID, 0, EEnum.GetBoolean.TO_CREDIT))
                            {
                                sb.Append("VarianceClear='1', ");
                            }
                            sb.Append("InvoiceDone='1' ");
                            // COMMIT TRAN is appended after the WHERE clause, so both statements
                            // run inside the transaction opened above.
                            sb.Append("WHERE DeliveryID=" + iDeliveryID.ToString() + "; COMMIT TRAN");
                            NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                        }
                        else MessageBox.Show(ESystem.譯句子("Customer Order required Invoice After all Item Delivered, Add is not allowed."), EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                    else MessageBox.Show(ESystem.譯句子("Invoice Item had collected. Add is not allowed."), EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show(ESystem.譯整段句子("Invoice Item") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("InvoiceInstID and DeliveryID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Calls the single-line add for each eligible delivery line of a delivery instruction,
        /// passing POP.顯示. Lines with ToCredit=1 or InvoiceDone=1 are left out by the query. Each
        /// line's DeliveryDiscountSum from the view becomes its invoice discount sum.
        /// </summary>
        static public void 增加客戶發票_依產品交貨指示_標產品交貨_已發票及解決(int iInvoiceInstID, int iDeliveryInstID, string tInvoiceNote, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            NVar.SUCCESS = false;
            // The query applies the same clearance rule that the single-line add checks again
            // through 查客戶發票_可發票.
            EVar.selQuery = "SELECT DISTINCT DeliveryID, DeliveryDiscountSum FROM vDeliveryOrder_Value WHERE ((InvoiceAfterInstClear=1 AND OrderInstClear=1) OR InvoiceAfterInstClear=0) AND InvoiceDone=0 AND ToCredit=0 AND DeliveryInstID=" + iDeliveryInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Delivery By Delivery Order"), 0, 0, "", "", "", NEnum.POP.空白);
            foreach (DataRow drData in dtData.Rows)
            {
                增客戶發票_標產品交貨_已發票及解決(iInvoiceInstID, Convert.ToInt32(drData["DeliveryID"]), Convert.ToDecimal(drData["DeliveryDiscountSum"]), tInvoiceNote, NEnum.POP.顯示);
            }
        }
        /// <summary>
        /// Does the same as the delivery-instruction version, but selects the eligible delivery
        /// lines of one order instruction, which may span several delivery instructions.
        /// </summary>
        static public void 增加客戶發票_依客戶訂單指示_標產品交貨_已發票及解決(int iInvoiceInstID, int iOrderInstID, string tInvoiceNote, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            NVar.SUCCESS = false;
            EVar.selQuery = "SELECT DISTINCT DeliveryID, DeliveryDiscountSum FROM vDeliveryOrder_Value WHERE ((InvoiceAfterInstClear=1 AND OrderInstClear=1) OR InvoiceAfterInstClear=0) AND InvoiceDone=0 AND ToCredit=0 AND OrderInstID=" + iOrderInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Delivery Instruction by Order"), 0, 0, "", "", "", NEnum.POP.空白);
            foreach (DataRow drData in dtData.Rows)
            {
                增客戶發票_標產品交貨_已發票及解決(iInvoiceInstID, Convert.ToInt32(drData["DeliveryID"]), Convert.ToDecimal(drData["DeliveryDiscountSum"]), tInvoiceNote, NEnum.POP.顯示);
            }
        }
        /// <summary>
        /// Removes each unprinted, invoiced line of the invoice instruction that belongs to the
        /// given delivery instruction. Unlike the two batch removals below, it does not call
        /// 驗產品交貨指示_已發票 afterwards, so the delivery instruction's InstInvoiceDone keeps its stored
        /// value.
        /// </summary>
        static public void 刪去客戶發票_依產品交貨指示_標產品交貨_已發票及解決(int iInvoiceInstID, int iDeliveryInstID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            NVar.SUCCESS = false;
            EVar.selQuery = "SELECT DISTINCT InvoiceID FROM vDeliveryOrder_Value WHERE InvoiceInstPrint=0 AND InvoiceDone=1 AND InvoiceInstID=" + iInvoiceInstID.ToString() + " AND DeliveryInstID=" + iDeliveryInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Delivery Instruction by Invoice & Delivery Order"), 0, 0, "", "", "", NEnum.POP.空白);
            foreach (DataRow drData in dtData.Rows)
            {
                刪客戶發票_標產品交貨_已發票及解決(Convert.ToInt32(drData["InvoiceID"]), NEnum.POP.空白);
            }
        }
        /// <summary>
        /// For each unprinted invoice line of the invoice instruction that belongs to the order
        /// instruction, removes the line and then recomputes InstInvoiceDone on its delivery
        /// instruction, so that flag drops once lines are no longer invoiced.
        /// </summary>
        static public void 刪去客戶發票_依客戶訂單指示_標產品交貨_已發票及解決_驗產品交貨指示_已發票(int iInvoiceInstID, int iOrderInstID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            NVar.SUCCESS = false;
            EVar.selQuery = "SELECT DISTINCT InvoiceID, DeliveryInstID FROM vDeliveryOrder_Value WHERE InvoiceInstPrint=0 AND InvoiceDone=1 AND InvoiceInstID=" + iInvoiceInstID.ToString() + " AND OrderInstID=" + iOrderInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Delivery Instruction by Invoice & Order"), 0, 0, "", "", "", NEnum.POP.空白);
            foreach (DataRow drData in dtData.Rows)
            {
                刪客戶發票_標產品交貨_已發票及解決(Convert.ToInt32(drData["InvoiceID"]), NEnum.POP.空白);
                驗產品交貨指示_已發票(Convert.ToInt32(drData["DeliveryInstID"]), NEnum.POP.空白);
            }
        }
        /// <summary>
        /// Works like the order-based removal, but takes every unprinted invoiced line of the
        /// invoice instruction.
        /// </summary>
        static public void 刪去客戶發票_依客戶發票指示_標產品交貨_已發票_驗產品交貨指示_已發票及解決(int iInvoiceInstID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            NVar.SUCCESS = false;
            EVar.selQuery = "SELECT DISTINCT InvoiceID, DeliveryInstID FROM vDeliveryOrder_Value WHERE InvoiceInstPrint=0 AND InvoiceDone=1 AND InvoiceInstID=" + iInvoiceInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Delivery Instruction by Invoice"), 0, 0, "", "", "", NEnum.POP.空白);
            foreach (DataRow drData in dtData.Rows)
            {
                刪客戶發票_標產品交貨_已發票及解決(Convert.ToInt32(drData["InvoiceID"]), NEnum.POP.空白);
                驗產品交貨指示_已發票(Convert.ToInt32(drData["DeliveryInstID"]), NEnum.POP.空白);
            }
        }
        /// <summary>
        /// Removes one invoice line and clears InvoiceDone on its delivery line. The order of the
        /// reads matters: 讀客戶發票 loads EVar.piInvoiceInstID and EVar.piDeliveryID, then 讀客戶發票指示 uses
        /// that instruction id for the print check. That second read does not reset
        /// EVar.piDeliveryID, so the delivery id from the first read is still there for the
        /// statements below.
        /// </summary>
        static public void 刪客戶發票_標產品交貨_已發票及解決(int iInvoiceID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct CustomerInvoice");
            NVar.SUCCESS = false;
            if (iInvoiceID > 0)
            {
                if (EShare.查存在(EEnum.Table.CUSTOMER_INVOICE, iInvoiceID))
                {
                    讀客戶發票(iInvoiceID);
                    讀客戶發票指示(EVar.piInvoiceInstID);
                    if (!EVar.pbInvoiceInstPrint)
                    {
                        StringBuilder sb = new StringBuilder();
                        // The delivery update and the invoice delete go to NSQL.寫 as a single
                        // batch separated by a semicolon.
                        sb.Append("UPDATE DeliveryOrder SET ");
                        // A TO_CREDIT delivery also gets VarianceClear reset to 0, undoing what
                        // the add method set.
                        if (EShare.查是否_依證(EEnum.Table.DELIVERY_ORDER, EVar.piDeliveryID, 0, EEnum.GetBoolean.TO_CREDIT))
                        {
                            sb.Append("VarianceClear='0', ");
                        }
                        sb.Append("InvoiceDone='0' ");
                        sb.Append("WHERE DeliveryID=" + EVar.piDeliveryID.ToString() + "; ");
                        sb.Append("DELETE FROM CustomerInvoice ");
                        sb.Append("WHERE InvoiceID=" + iInvoiceID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Customer Invoice") + " had issued. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("InvoiceID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("InvoiceID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Returns the earliest ToTransactDate among the invoice instruction's instalment
        /// transactions, with the same fixed far-off fallback date as the other date lookups.
        /// </summary>
        static public DateTime 取客戶發票指示_最早收款日(int iInvoiceInstID)
        {
            EVar.selQuery = "SELECT min(ToTransactDate) FROM vInstalment_Transact WHERE InvoiceInstID=" + iInvoiceInstID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Collection Date"), new DateTime(2078, 12, 31), NEnum.POP.空白);
        }
        /// <summary>
        /// Builds a space-separated list of invoice numbers for one customer and organisation,
        /// limited to a CollectionDone state and a CollectionDate on or before the given date. An
        /// iInvoiceInstID of 0 means all instructions; any other value narrows the list to that
        /// one. Example: rows A1 and B2 give "A1 B2", and no rows give an empty string.
        /// </summary>
        static public string 取客戶發票號碼(int iCustomerID, int iInvoiceInstID, int ORGANIZATION_ID, DateTime yCollectionDate, bool bCollectionDone)
        {
            string sInvoiceList = null;
            string sInvoiceInstID = null;
            string getInvoiceNo;
            sInvoiceList         = "";
            // 0 means "no filter": the extra clause stays empty; any other value appends an AND on
            // InvoiceInstID.
            if (iInvoiceInstID == 0)
            {
                sInvoiceInstID  = "";
            }
            else sInvoiceInstID = " AND InvoiceInstID =" + iInvoiceInstID.ToString();
            EVar.selQuery       = "SELECT DISTINCT InvoiceNo FROM CustomerInvoiceInstruction WHERE CollectionDone='" + NConvert.翻是否為一零(bCollectionDone) + "' " +
                                                          "AND CustomerID=" + iCustomerID.ToString() + " AND CollectionDate<='" + yCollectionDate.Date.ToString("yyy-MM-dd") + "' " +
                                                          " AND OrganizationID=" + ORGANIZATION_ID.ToString() + sInvoiceInstID;
            DataTable dtData;
            dtData              = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Get Invoice No"), 0, 0, "", "", "", NEnum.POP.空白);
            try
            {
                // Each number is followed by a space, and the Trim afterwards removes the last
                // one.
                foreach (DataRow drData in dtData.Rows)
                    { sInvoiceList = sInvoiceList + Convert.ToString(drData["InvoiceNo"]) + " "; }
                getInvoiceNo = sInvoiceList.Trim();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Get Invoice No"));
                getInvoiceNo = "";
            }
            return getInvoiceNo;
        }
        /// <summary>
        /// Loads an invoice instruction into shared EVar fields. piCustomerID, piPaymentID and the
        /// invoice contact fields are shared with the order, delivery and sale reads, while
        /// EVar.piDeliveryID is left untouched, which 刪客戶發票_標產品交貨_已發票及解決 relies on.
        /// </summary>
        static public void 讀客戶發票指示(int iInvoiceInstID)
        {
            EVar.piCustomerID = 0; EVar.piPaymentID = -1; EVar.psInvoiceNo = "";
            EVar.pyInvoiceDate = DateTime.Today; EVar.pyCollectionDate = DateTime.Today;
            EVar.pmInvoiceInstAmount = 0M; EVar.pmInvoiceInstReceived = 0M;
            EVar.piInvoicePerID = 0; EVar.psInvoiceAttention = ""; EVar.psInvoiceTo = ""; EVar.ptInvoiceAddress = "";
            EVar.ptInvoiceRemark = "";
            EVar.pbInvoiceInstPrint = false; EVar.pbCollectionDone = false;
            NVar.DATA_READ = false;
            // InvoiceInstID >0 in the WHERE clause means an id of 0 or below never returns a row,
            // leaving the reset defaults.
            EVar.selQuery = "SELECT CustomerID, PaymentID, InvoiceNo, InvoiceDate, CollectionDate, InvoiceInstAmount, InvoiceInstReceived, InvoicePerID, InvoiceAttention, InvoiceTo, InvoiceAddress, InvoiceRemark, InvoiceInstPrint, CollectionDone FROM CustomerInvoiceInstruction WHERE InvoiceInstID >0 AND InvoiceInstID=" + iInvoiceInstID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Customer Invoice"), NEnum.POP.空白);
            if (NVar.SUCCESS == true)
            {
                EVar.piCustomerID           = Convert.ToInt32(drData["CustomerID"]);
                EVar.piPaymentID            = Convert.ToInt32(drData["PaymentID"]);
                EVar.psInvoiceNo            = Convert.ToString(drData["InvoiceNo"]);
                EVar.pyInvoiceDate          = Convert.ToDateTime(drData["InvoiceDate"]);
                EVar.pyCollectionDate       = Convert.ToDateTime(drData["CollectionDate"]);
                EVar.pmInvoiceInstAmount    = Convert.ToDecimal(drData["InvoiceInstAmount"]);
                EVar.pmInvoiceInstReceived  = Convert.ToDecimal(drData["InvoiceInstReceived"]);
                EVar.piInvoicePerID         = Convert.ToInt32(drData["InvoicePerID"]);
                EVar.psInvoiceAttention     = Convert.ToString(drData["InvoiceAttention"]);
                EVar.psInvoiceTo            = Convert.ToString(drData["InvoiceTo"]);
                EVar.ptInvoiceAddress       = Convert.ToString(drData["InvoiceAddress"]);
                EVar.ptInvoiceRemark        = Convert.ToString(drData["InvoiceRemark"]);
                EVar.pbInvoiceInstPrint     = Convert.ToBoolean(drData["InvoiceInstPrint"]);
                EVar.pbCollectionDone       = Convert.ToBoolean(drData["CollectionDone"]);
                NVar.DATA_READ = true;
            }
        }
        /// <summary>
        /// Loads one invoice line. Its EVar.piInvoiceInstID and EVar.piDeliveryID are what the
        /// invoice-line removal uses next.
        /// </summary>
        static public void 讀客戶發票(int iInvoiceID)
        {
            EVar.piInvoiceInstID = 0; EVar.piDeliveryID = 0; EVar.pmInvoiceDiscountSum = 0M;
            NVar.DATA_READ = false;
            EVar.selQuery = "SELECT InvoiceInstID, DeliveryID, InvoiceDiscountSum FROM CustomerInvoice WHERE InvoiceID >0 AND InvoiceID=" + iInvoiceID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Invoice Item"), NEnum.POP.空白);
            if (NVar.SUCCESS == true)
            {
                EVar.piInvoiceInstID        = Convert.ToInt32(drData["InvoiceInstID"]);
                EVar.piDeliveryID           = Convert.ToInt32(drData["DeliveryID"]);
                EVar.pmInvoiceDiscountSum   = Convert.ToDecimal(drData["InvoiceDiscountSum"]);
                NVar.DATA_READ = true;
            }
        }
        /// <summary>
        /// Adds up InvoiceDiscountSum over the invoice instruction's lines; with no lines, 0M is
        /// the fallback argument.
        /// </summary>
        static public decimal 算客戶發票指示_稅後小總額(int iInvoiceInstID)
        {
            EVar.selQuery = "SELECT sum(InvoiceDiscountSum) AS InvoiceInstDiscountSum FROM CustomerInvoice WHERE InvoiceInstID=" + iInvoiceInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Customer Invoice Grand Total"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Totals the receipts for an invoice instruction in the instruction's currency. Rows
        /// already in that currency add their TransactCredit; other rows convert their SystemCredit
        /// with EStandard.算日期之貨幣兌換, using the row's own transaction date. Example: 100 received in
        /// the instruction currency plus a foreign row that converts to 40 gives 140.
        /// </summary>
        static public decimal 算客戶發票指示_指示貨幣_已收款額(int iInvoiceInstID, int iInstCurrencyID)
        {
            EVar.selQuery = "SELECT ToTransactDate, ToCurID, SystemCredit, TransactCredit FROM vInstalment_Transact WHERE InvoiceInstID=" + iInvoiceInstID.ToString();
            DataTable dtData;
            decimal mInvoiceInstReceived = 0M;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Customer Invoice Collected Amount"), 0, 0, "", "", "", NEnum.POP.空白);
            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    // The currency test is made per row, so one instruction can mix receipts in
                    // several currencies.
                    if (iInstCurrencyID == Convert.ToInt32(drData["ToCurID"]))
                    {
                        mInvoiceInstReceived = mInvoiceInstReceived + Convert.ToDecimal(drData["TransactCredit"]);
                    }
                    else
                    {
                        // SystemCredit, not TransactCredit, is the amount converted, and ToCurID
                        // is passed as its currency.
                        mInvoiceInstReceived = mInvoiceInstReceived + EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["ToCurID"]), Convert.ToDecimal(drData["SystemCredit"]), iInstCurrencyID, Convert.ToDateTime(drData["ToTransactDate"]));
                    }
                }
                return mInvoiceInstReceived;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Customer Invoice Collected Amount"));
                return 0M;
            }
        }             
        /// <summary>
        /// Sums InvoiceInstAmount for a customer and organisation, limited to a CollectionDone
        /// state and a CollectionDate on or before the date. An iInvoiceInstID of 0 means all
        /// instructions, as in 取客戶發票號碼.
        /// </summary>
        static public decimal 算客戶發票指示_收款日_稅後總額(int iCustomerID, int iInvoiceInstID, int ORGANIZATION_ID, DateTime yCollectionDate, bool bCollectionDone)
        {
            string sInvoiceInstID   = null;
            if (iInvoiceInstID == 0)
            {
                sInvoiceInstID      = "";
            }
            else sInvoiceInstID     = " AND InvoiceInstID =" + iInvoiceInstID.ToString();
            EVar.selQuery           = "SELECT sum(InvoiceInstAmount) AS TotalInvoiceAmount FROM CustomerInvoiceInstruction WHERE CollectionDone='" + NConvert.翻是否為一零(bCollectionDone) + "' " +
                                                          "AND CustomerID=" + iCustomerID.ToString() + " AND CollectionDate<='" + yCollectionDate.Date.ToString("yyy-MM-dd") + "' " +
                                                          " AND OrganizationID=" + ORGANIZATION_ID.ToString() + sInvoiceInstID;
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Grand Total by Collection Date"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Same filters as the total above, but sums the unpaid part: an amount of 500 with 200
        /// received adds 300.
        /// </summary>
        static public decimal 算客戶發票指示_收款日_總餘額(int iCustomerID, int iInvoiceInstID, int ORGANIZATION_ID, DateTime yCollectionDate, bool bCollectionDone)
        {
            string sInvoiceInstID   = null;
            if (iInvoiceInstID == 0)
            {
                sInvoiceInstID      = "";
            }
            else sInvoiceInstID     = " AND InvoiceInstID =" + iInvoiceInstID.ToString();
            EVar.selQuery           = "SELECT sum(InvoiceInstAmount - InvoiceInstReceived) AS InvoiceInstBalance FROM CustomerInvoiceInstruction WHERE CollectionDone='" + NConvert.翻是否為一零(bCollectionDone) + "' " +
                                                          "AND CustomerID=" + iCustomerID.ToString() + " AND CollectionDate<='" + yCollectionDate.Date.ToString("yyy-MM-dd") + "' " +
                                                          " AND OrganizationID=" + ORGANIZATION_ID.ToString() + sInvoiceInstID;
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Invoice Balance by Collection Date"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Totals the deposit used against invoices, in the instruction's currency, using the same
        /// per-row conversion as the received-amount method but on debit columns. With an id of 0
        /// it covers every printed/collection-matching invoice of the customer and organisation due
        /// by the date; with a given id it uses only that instruction and the two flags.
        /// </summary>
        static public decimal 算客戶發票指示_指示貨幣_收款日_攤付已使用(int iCustomerID, int iInvoiceInstID, int ORGANIZATION_ID, DateTime yCollectionDate, bool bInvoiceInstPrint, bool bCollectionDone, int iInstCurrencyID)
        {
            DataTable dtData;
            decimal mDepositUsed;
            // With a specific id, the customer, organisation and date arguments are not used in
            // the query.
            if (iInvoiceInstID == 0)
            {
                EVar.selQuery = "SELECT ToTransactDate, ToCurID, SystemDebit, TransactDebit FROM vInstalment_Transact WHERE OrderInstID >0" +
                                " AND InvoiceInstPrint='"   + NConvert.翻是否為一零(bInvoiceInstPrint) + "'" +
                                " AND CollectionDone='"     + NConvert.翻是否為一零(bCollectionDone) + "'" +
                                " AND CustomerID="          + iCustomerID.ToString() +
                                " AND CollectionDate<='"    + yCollectionDate.Date.ToString("yyy-MM-dd") + "'" +
                                "  AND InvoiceOrgID="       + ORGANIZATION_ID.ToString() + " AND InvoiceInstID >0";
            }
            else EVar.selQuery = "SELECT ToTransactDate, ToCurID, SystemDebit, TransactDebit FROM vInstalment_Transact WHERE OrderInstID >0" +
                                " AND InvoiceInstPrint='"   + NConvert.翻是否為一零(bInvoiceInstPrint) + "'" +
                                " AND CollectionDone='"     + NConvert.翻是否為一零(bCollectionDone)   +
                                "' AND InvoiceInstID ="     + iInvoiceInstID.ToString();
            mDepositUsed = 0M;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Deposit Used by Collection Date"), 0, 0, "", "", "", NEnum.POP.空白);
            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    if (iInstCurrencyID == Convert.ToInt32(drData["ToCurID"]))
                    {
                        mDepositUsed = mDepositUsed + Convert.ToDecimal(drData["TransactDebit"]);
                    }
                    else
                    {
                        // A foreign-currency row converts SystemDebit with the row's own
                        // transaction date.
                        mDepositUsed = mDepositUsed + EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["ToCurID"]), Convert.ToDecimal(drData["SystemDebit"]), iInstCurrencyID, Convert.ToDateTime(drData["ToTransactDate"]));
                    }
                }
                return mDepositUsed;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Deposit Used by Collection Date"));
                return 0M;
            }
        }
        /// <summary>
        /// Sums TransactCredit over rows with no debit, adding currencies together without
        /// conversion.
        /// </summary>
        static public decimal 算客戶發票指示_總押金_不分貨幣(int iInvoiceInstID)
        {
            EVar.selQuery = "SELECT sum(TransactCredit) FROM vCustomerOrder_Instalment WHERE TransactDebit =0 AND InvoiceInstID=" + iInvoiceInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Total Customer Invoice Deposit"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Sums TransactDebit for the instruction's rows that match both flags, again without any
        /// currency conversion.
        /// </summary>
        static public decimal 算客戶發票指示_使用押金_不分貨幣(int iInvoiceInstID, bool bInvoiceInstPrint, bool bCollectionDone)
        {
            EVar.selQuery = "SELECT sum(TransactDebit) FROM vInstalment_Transact WHERE OrderInstID >0" +
                            " AND InvoiceInstPrint='"   + NConvert.翻是否為一零(bInvoiceInstPrint) +
                            "' AND CollectionDone='"    + NConvert.翻是否為一零(bCollectionDone)   +
                            "' AND InvoiceInstID ="     + iInvoiceInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Customer Invoice Deposit Used"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Reports whether the order instruction has any invoiced delivery line billed to the given
        /// invoice customer.
        /// </summary>
        static public bool 查客戶發票_含已發票_客戶訂單指示(int iInvoiceCusID, int iOrderInstID)
        {
            EVar.selQuery = " DeliveryID FROM vDeliveryOrder_Value WHERE InvoiceDone=1 AND InvoiceCusID=" + iInvoiceCusID.ToString() +
                                                                  " AND OrderInstID=" + iOrderInstID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Customer Invoice contain Customer Order"), true, NEnum.POP.空白);
        }
        /// <summary>
        /// Same test as above, but for one delivery instruction.
        /// </summary>
        static public bool 查客戶發票_含已發票_產品交貨指示(int iInvoiceCusID, int iDeliveryInstID)
        {
            EVar.selQuery = " DeliveryID FROM vDeliveryOrder_Value WHERE InvoiceDone=1 AND InvoiceCusID=" + iInvoiceCusID.ToString() +
                                                                  " AND DeliveryInstID=" + iDeliveryInstID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Customer Invoice contain Delivery Order"), true, NEnum.POP.空白);
        }
        /// <summary>
        /// Applies the clearance rule used by the invoice-line add: a delivery qualifies when its
        /// order instruction does not wait for clearance, or when it waits and is already cleared.
        /// </summary>
        static public bool 查客戶發票_可發票(int iDeliveryID)
        {
            NVar.DATA_READ = false;
            EVar.selQuery = " DeliveryID FROM vDeliveryOrder_Value WHERE ((InvoiceAfterInstClear=1 AND OrderInstClear=1) OR InvoiceAfterInstClear=0) AND DeliveryID=" + iDeliveryID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Delivery Order can Invoice"), true, NEnum.POP.空白);
        }
        /// <summary>
        /// The deposit balance is the total deposit minus the deposit used, and only a strictly
        /// positive balance gives true: 300 - 120 = 180 gives true, while 300 - 300 = 0 gives
        /// false.
        /// </summary>
        static public bool 查客戶發票指示_有押金餘額(int iInvoiceInstID, bool bInvoiceInstPrint, bool bCollectionDone)
        {
            if (算客戶發票指示_總押金_不分貨幣(iInvoiceInstID) - 算客戶發票指示_使用押金_不分貨幣(iInvoiceInstID, bInvoiceInstPrint, bCollectionDone) > 0) { return true; }
            else return false;
        }
        #endregion

        #region 產品銷售指示 ProductSaleInstruction
        /// <summary>
        /// Creates a direct product sale. Unlike the order, delivery and invoice creates, it needs
        /// only a non-blank sale number, not a positive customer id. The lookup is given only the
        /// sale number, and the new id is left in EVar.piSaleInstID.
        /// </summary>
        static public void 新產品銷售指示(int iCustomerID, int iCurrencyID, int iShipID, int iPaymentID, int EMPLOYEE_ID, int ORGANIZATION_ID, string sSaleNo, DateTime ySaleDate, decimal cSaleTax, decimal cSaleGST, decimal mSaleSurcharge, decimal cSaleDiscount, int iSalePerID, string sSaleAttention, string sSaleTo, string tSaleAddress, int iSendCusID, int iSendPerID, string sSendAttention, string sSendTo, string tSendAddress, string sCollectionNo, string tSaleRemark, bool bUseOfferPrice, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("New Product Sale");
            EVar.piSaleInstID = -1; NVar.EXIST = false; NVar.SUCCESS = false;
            if (!string.IsNullOrWhiteSpace(sSaleNo))
            {
                EVar.piSaleInstID = EShare.取證(EEnum.Table.PRODUCT_SALE_INSTRUCTION, sSaleNo);
                if (EVar.piSaleInstID < 0)
                {
                    EVar.piSaleInstID = EShare.取下證(EEnum.Table.PRODUCT_SALE_INSTRUCTION);
                    StringBuilder sb = new StringBuilder();
                    // SaleInstAmount, SaleInstReceived, SaleInstPrint and SaleCollectionDone are
                    // not written here; the update methods below set them.
                    sb.Append("INSERT INTO ProductSaleInstruction (SaleInstID, CustomerID, CurrencyID, ShipID, PaymentID, EmployeeID, OrganizationID, SaleNo, SaleDate, SaleTax, SaleGST, SaleSurcharge, SaleDiscount, SalePerID, SaleAttention, SaleTo, SaleAddress, SendCusID, SendPerID, SendAttention, SendTo, SendAddress, CollectionNo, SaleRemark, UseOfferPrice) VALUES ");
                    sb.Append("('" + EVar.piSaleInstID.ToString() + "', ");
                    sb.Append("'" + iCustomerID.ToString() + "', ");
                    sb.Append("'" + iCurrencyID.ToString() + "', ");
                    sb.Append("'" + iShipID.ToString() + "', ");
                    sb.Append("'" + iPaymentID.ToString() + "', ");
                    sb.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    sb.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sSaleNo.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + ySaleDate.Date.ToString("yyy-MM-dd") + "', ");
                    sb.Append("'" + cSaleTax.ToString() + "', ");
                    sb.Append("'" + cSaleGST.ToString() + "', ");
                    sb.Append("'" + mSaleSurcharge.ToString() + "', ");
                    sb.Append("'" + cSaleDiscount.ToString() + "', ");
                    sb.Append("'" + iSalePerID.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sSaleAttention.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + sSaleTo.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tSaleAddress.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + iSendCusID.ToString() + "', ");
                    sb.Append("'" + iSendPerID.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sSendAttention.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + sSendTo.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tSendAddress.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + sCollectionNo.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tSaleRemark.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + NConvert.翻是否為一零(bUseOfferPrice) + "') ");
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else 
                {
                    // As in the other creates, 檢碼 or 顯示 makes a duplicate sale number a silent
                    // NVar.EXIST = true.
                    if (ePopMessage == NEnum.POP.檢碼 || ePopMessage == NEnum.POP.顯示)
                    { NVar.EXIST = true; return; }
                    MessageBox.Show(ESystem.譯整段句子("Sale No") + " '" + sSaleNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else MessageBox.Show(ESystem.譯整段句子("Sale No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Updates a sale's header after 讀產品銷售指示 shows it is not printed. Unlike the order update,
        /// the customer can change here, while CurrencyID, the sale number and OrganizationID are
        /// never written.
        /// </summary>
        static public void 更產品銷售指示(int iSaleInstID, int iCustomerID, int iShipID, int iPaymentID, int EMPLOYEE_ID, DateTime ySaleDate, decimal cSaleTax, decimal cSaleGST, decimal mSaleSurcharge, decimal cSaleDiscount, int iSalePerID, string sSaleAttention, string sSaleTo, string tSaleAddress, int iSendCusID, int iSendPerID, string sSendAttention, string sSendTo, string tSendAddress, string sCollectionNo, string tSaleRemark, bool bUseOfferPrice, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update ProductSaleInstruction");
            NVar.SUCCESS = false;
            if (iSaleInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.PRODUCT_SALE_INSTRUCTION, iSaleInstID))
                {
                    // The read fills EVar.pbSaleInstPrint for the test below. If the read fails,
                    // the flag stays false and the update runs.
                    讀產品銷售指示(iSaleInstID);
                    if (!EVar.pbSaleInstPrint)
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE ProductSaleInstruction SET ");
                        sb.Append("CustomerID='"                + iCustomerID.ToString() + "', ");
                        sb.Append("ShipID='"                    + iShipID.ToString() + "', ");
                        sb.Append("PaymentID='"                 + iPaymentID.ToString() + "', ");
                        sb.Append("EmployeeID='"                + EMPLOYEE_ID.ToString() + "', ");
                        sb.Append("SaleDate='"                  + ySaleDate.Date.ToString("yyy-MM-dd") + "', ");
                        sb.Append("SaleTax='"                   + cSaleTax.ToString() + "', ");
                        sb.Append("SaleGST='"                   + cSaleGST.ToString() + "', ");
                        sb.Append("SaleSurcharge='"             + mSaleSurcharge.ToString() + "', ");
                        sb.Append("SaleDiscount='"              + cSaleDiscount.ToString() + "', ");
                        sb.Append("SalePerID='"                 + iSalePerID.ToString() + "', ");
                        sb.Append("SaleAttention= "             + NVar.SQL_N + sSaleAttention.Replace("'", "''").Trim() + "', ");
                        sb.Append("SaleTo= "                    + NVar.SQL_N + sSaleTo.Replace("'", "''").Trim() + "', ");
                        sb.Append("SaleAddress= "               + NVar.SQL_N + tSaleAddress.Replace("'", "''").Trim() + "', ");
                        sb.Append("SendCusID='"                 + iSendCusID.ToString() + "', ");
                        sb.Append("SendPerID='"                 + iSendPerID.ToString() + "', ");
                        sb.Append("SendAttention= "             + NVar.SQL_N + sSendAttention.Replace("'", "''").Trim() + "', ");
                        sb.Append("SendTo= "                    + NVar.SQL_N + sSendTo.Replace("'", "''").Trim() + "', ");
                        sb.Append("SendAddress= "               + NVar.SQL_N + tSendAddress.Replace("'", "''").Trim() + "', ");
                        sb.Append("CollectionNo= "              + NVar.SQL_N + sCollectionNo.Replace("'", "''").Trim() + "', ");
                        sb.Append("SaleRemark= "                + NVar.SQL_N + tSaleRemark.Replace("'", "''").Trim() + "', ");
                        sb.Append("UseOfferPrice='"             + NConvert.翻是否為一零(bUseOfferPrice) + "' ");
                        sb.Append("WHERE SaleInstID="           + iSaleInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Product Sale") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("SaleInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("SaleInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Writes SaleInstAmount and recomputes SaleCollectionDone against the received amount
        /// loaded by 讀產品銷售指示: 250 with 250 received and at least one line sets 1, anything else
        /// sets 0.
        /// </summary>
        static public void 更產品銷售指示總額_驗已收錢(int iSaleInstID, decimal mSaleInstAmount, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update ProductSaleInstruction verify CollectionDone");
            NVar.SUCCESS = false;
            if (iSaleInstID > 0 && mSaleInstAmount >= 0)
            {
                if (EShare.查存在(EEnum.Table.PRODUCT_SALE_INSTRUCTION, iSaleInstID))
                {
                    讀產品銷售指示(iSaleInstID);
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE ProductSaleInstruction SET ");
                    sb.Append("SaleInstAmount='"    + mSaleInstAmount.ToString() + "', ");
                    if (EShare.查有內容(EEnum.Table.PRODUCT_SALE_INSTRUCTION, iSaleInstID) && mSaleInstAmount == EVar.pmSaleInstReceived)
                    {
                        sb.Append("SaleCollectionDone='1' ");
                    }
                    else
                    {
                        sb.Append("SaleCollectionDone='0' ");
                    }
                    sb.Append("WHERE SaleInstID="   + iSaleInstID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("SaleInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("SaleInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Writes the amount received and the collection number, then sets SaleCollectionDone to 1
        /// only when the sale has content and the receipt equals the stored SaleInstAmount.
        /// </summary>
        static public void 更產品銷售指示收錢_驗已收錢(int iSaleInstID, string sCollectionNo, decimal mSaleInstReceived, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update ProductSaleInstruction verify CollectionDone");
            NVar.SUCCESS = false;
            if (iSaleInstID > 0 && mSaleInstReceived >= 0)
            {
                if (EShare.查存在(EEnum.Table.PRODUCT_SALE_INSTRUCTION, iSaleInstID))
                {
                    讀產品銷售指示(iSaleInstID);
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE ProductSaleInstruction SET ");
                    sb.Append("SaleInstReceived='"              + mSaleInstReceived.ToString() + "', ");
                    sb.Append("CollectionNo= "                  + NVar.SQL_N + sCollectionNo.Replace("'", "''").Trim() + "', ");
                    // EVar.pmSaleInstAmount comes from the read just above, so a receipt that
                    // matches a total not yet written by the amount update leaves the sale open.
                    if (EShare.查有內容(EEnum.Table.PRODUCT_SALE_INSTRUCTION, iSaleInstID) && EVar.pmSaleInstAmount == mSaleInstReceived)
                    {
                        sb.Append("SaleCollectionDone='1' ");
                    }
                    else
                    {
                        sb.Append("SaleCollectionDone='0' ");
                    }
                    sb.Append("WHERE SaleInstID="               + iSaleInstID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("SaleInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("SaleInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Replaces the sale and send attention names together while the PRINTED check is false;
        /// both are always written.
        /// </summary>
        static public void 更產品銷售指示_收件人(int iSaleInstID, string sSaleAttention, string sSendAttention, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Product Sale Attention");
            NVar.SUCCESS = false;
            if (iSaleInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.PRODUCT_SALE_INSTRUCTION, iSaleInstID))
                {
                    if (!EShare.查是否_依證(EEnum.Table.PRODUCT_SALE_INSTRUCTION, iSaleInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE ProductSaleInstruction SET ");
                        sb.Append("SaleAttention= "                 + NVar.SQL_N + sSaleAttention.Replace("'", "''").Trim() + "', ");
                        sb.Append("SendAttention= "                 + NVar.SQL_N + sSendAttention.Replace("'", "''").Trim() + "' ");
                        sb.Append("WHERE SaleInstID="               + iSaleInstID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Product Sale") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show("SaleInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("SaleInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Writes SaleInstPrint from the flag given, with no state check.
        /// </summary>
        static public void 更產品銷售指示_已列印(int iSaleInstID, bool bSaleInstPrint, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Product Sale Printed");
            NVar.SUCCESS = false;
            if (iSaleInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.PRODUCT_SALE_INSTRUCTION, iSaleInstID))
                {
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE ProductSaleInstruction SET ");
                    sb.Append("SaleInstPrint='" + NConvert.翻是否為一零(bSaleInstPrint) + "' ");
                    sb.Append("WHERE SaleInstID=" + iSaleInstID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else MessageBox.Show("SaleInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("SaleInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Removes a sale only when it has no lines, is not printed, and nothing has been received.
        /// The content check runs first, so a sale with lines always gets the "has content"
        /// message.
        /// </summary>
        static public void 除產品銷售指示(int iSaleInstID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove ProductSaleInstruction");
            NVar.SUCCESS = false;
            if (iSaleInstID != 0)
            {
                if (!EShare.查有內容(EEnum.Table.PRODUCT_SALE_INSTRUCTION, iSaleInstID))
                {
                    讀產品銷售指示(iSaleInstID);
                    // Any received amount other than zero, even a small partial one, blocks the
                    // removal.
                    if (!EVar.pbSaleInstPrint && EVar.pmSaleInstReceived == 0)
                    {
                        EVar.selQuery = "DELETE FROM ProductSaleInstruction WHERE SaleInstID=" + iSaleInstID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else MessageBox.Show(ESystem.譯整段句子("Product Sale had issued or start collection. Remove is not allowed."), EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else MessageBox.Show(ESystem.譯整段句子("Product Sale") + " has content. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show("SaleInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }        
        #endregion

        #region 產品銷售 ProductSale
        /// <summary>
        /// Adds quantity to a sale, merging into an existing line with the same product, price,
        /// fee, charge and ship-from-stock flag, otherwise inserting a new line. On a merge only
        /// the quantity grows and the given note is not written. EVar.piSaleID ends as the merged
        /// or new line's id.
        /// </summary>
        static public void 積產品銷售(int iSaleInstID, int iProductID, decimal dSaleQuantity, decimal mSalePrice, decimal mSaleFee, decimal cSaleCharge, string tSaleNote, bool bShipFromStock, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Sale Item");
            EVar.piSaleID = -1; NVar.SUCCESS = false;
            if (iSaleInstID > 0 && iProductID > 0 && dSaleQuantity > 0)
            {
                StringBuilder sb = new StringBuilder();
                EVar.piSaleID = 取產品銷售證_依產品價格詳情(iSaleInstID, iProductID, mSalePrice, mSaleFee, cSaleCharge, bShipFromStock);
                if (EVar.piSaleID < 0)
                {
                    EVar.piSaleID = EShare.取下證(EEnum.Table.PRODUCT_SALE);
                    sb.Append("INSERT INTO ProductSale (SaleID, SaleInstID, ProductID, SaleQuantity, SalePrice, SaleFee, SaleCharge, SaleNote, ShipFromStock) VALUES ");
                    sb.Append("('" + EVar.piSaleID.ToString() + "', ");
                    sb.Append("'" + iSaleInstID.ToString() + "', ");
                    sb.Append("'" + iProductID.ToString() + "', ");
                    sb.Append("'" + dSaleQuantity.ToString() + "', ");
                    sb.Append("'" + mSalePrice.ToString() + "', ");
                    sb.Append("'" + mSaleFee.ToString() + "', ");
                    sb.Append("'" + cSaleCharge.ToString() + "', ");
                    sb.Append(NVar.SQL_N + tSaleNote.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + NConvert.翻是否為一零(bShipFromStock) + "') ");
                }
                else
                {
                    sb.Append("UPDATE ProductSale SET ");
                    // The added quantity is summed with the stored one inside the statement: 4
                    // stored plus 6 added gives 10.
                    sb.Append("SaleQuantity='"      + dSaleQuantity.ToString() + "' + (SELECT sum(SaleQuantity) FROM ProductSale WHERE SaleID=" + EVar.piSaleID.ToString() + ") ");
                    sb.Append("WHERE SaleID="       + EVar.piSaleID.ToString());
                }
                NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
            }
            else MessageBox.Show(ESystem.譯整段句子("Sale Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Overwrites a sale line's quantity, price, fee, charge, note and flag. The only checks
        /// are a positive id and quantity and the line's existence; no print or stock state is
        /// checked.
        /// </summary>
        static public void 改產品銷售(int iSaleID, decimal dSaleQuantity, decimal mSalePrice, decimal mSaleFee, decimal cSaleCharge, string tSaleNote, bool bShipFromStock, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct ProductSale");
            NVar.SUCCESS = false;
            if (iSaleID > 0 && dSaleQuantity > 0)
            {
                if (EShare.查存在(EEnum.Table.PRODUCT_SALE, iSaleID))
                {
                    StringBuilder sb = new StringBuilder();
                    sb.Append("UPDATE ProductSale SET ");
                    sb.Append("SaleQuantity='"      + dSaleQuantity.ToString() + "', ");
                    sb.Append("SalePrice='"         + mSalePrice.ToString() + "', ");
                    sb.Append("SaleFee='"           + mSaleFee.ToString() + "', ");
                    sb.Append("SaleCharge='"        + cSaleCharge.ToString() + "', ");
                    sb.Append("SaleNote= "          + NVar.SQL_N   + tSaleNote.Replace("'", "''").Trim() + "', ");
                    sb.Append("ShipFromStock='"     + NConvert.翻是否為一零(bShipFromStock) + "' ");
                    sb.Append("WHERE SaleID="       + iSaleID.ToString());
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                }
                else  MessageBox.Show("SaleID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else MessageBox.Show(ESystem.譯整段句子("Sale Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Deletes one sale line by id. Any ProductStore row tied to the line is left as it is by
        /// this method.
        /// </summary>
        static public void 刪產品銷售(int iSaleID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete ProductSale");
            NVar.SUCCESS = false;
            if (iSaleID != 0)
            {
                EVar.selQuery = "DELETE FROM ProductSale WHERE SaleID=" + iSaleID.ToString();
                NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.空白);
            }
            else MessageBox.Show("SaleID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Finds a line that 積產品銷售 can merge into. The ship-from-stock flag is part of the match,
        /// so the same product at the same price can sit on two lines, one from stock and one not.
        /// </summary>
        static public int 取產品銷售證_依產品價格詳情(int iSaleInstID, int iProductID, decimal mSalePrice, decimal mSaleFee, decimal cSaleCharge, bool bShipFromStock)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("SELECT SaleID FROM ProductSale WHERE SaleInstID='" + iSaleInstID.ToString() + "' ");
            sb.Append("AND ProductID='"     + iProductID.ToString() + "' ");
            sb.Append("AND SalePrice='"     + mSalePrice.ToString() + "' ");
            sb.Append("AND SaleFee='"       + mSaleFee.ToString() + "' ");
            sb.Append("AND SaleCharge='"    + cSaleCharge.ToString() + "' ");
            sb.Append("AND ShipFromStock='" + NConvert.翻是否為一零(bShipFromStock) + "' ");
            return NSQL.取算整數(sb.ToString(), ESystem.譯句子("Get Sale Item ID"), -1, NEnum.POP.空白);
        }
        /// <summary>
        /// Returns the earliest stock date among the sale's ship-from-stock lines, found through
        /// ProductStore rows that carry their SaleID.
        /// </summary>
        static public DateTime 取產品銷售指示_最早直接出倉日(int iSaleInstID)
        {
            EVar.selQuery = "SELECT min(ProductStoreDate) FROM ProductSale INNER JOIN ProductStore ON ProductSale.SaleID = ProductStore.SaleID WHERE ShipFromStock=1 AND SaleInstID=" + iSaleInstID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Ship-From-Stock Date"), new DateTime(2078, 12, 31), NEnum.POP.空白);
        }
        /// <summary>
        /// Returns the earliest ToTransactDate among the sale's instalment transactions, with the
        /// shared far-off fallback date.
        /// </summary>
        static public DateTime 取產品銷售指示_最早收錢日(int iSaleInstID)
        {
            EVar.selQuery = "SELECT min(ToTransactDate) FROM vInstalment_Transact WHERE SaleInstID=" + iSaleInstID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Collection Date"), new DateTime(2078, 12, 31), NEnum.POP.空白);
        }
        /// <summary>
        /// Reads the stock date of a sale line's ProductStore row, with today's date as the
        /// fallback argument.
        /// </summary>
        static public DateTime 取產品銷售_直接出倉日(int iSaleID)
        {
            EVar.selQuery = "SELECT ProductStoreDate FROM ProductStore WHERE SaleID=" + iSaleID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Ship-From-Stock Date"), DateTime.Today, NEnum.POP.空白);
        }
        /// <summary>
        /// Lists the sale's lines with product, quantity and ship-from-stock flag.
        /// </summary>
        static public DataSet 選產品銷售(int iSaleInstID)
        {
            EVar.selQuery = "SELECT SaleID, ProductID, SaleQuantity, ShipFromStock FROM ProductSale WHERE SaleID >0 AND SaleInstID=" + iSaleInstID.ToString();
            return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Product Sale"), 0, 0, NEnum.POP.空白);
        }
        /// <summary>
        /// Loads a sale instruction into shared EVar fields. piCustomerID, piPaymentID and piShipID
        /// are shared with the other instruction reads, so reading one kind of record overwrites
        /// another's values.
        /// </summary>
        static public void 讀產品銷售指示(int iSaleInstID)
        {
            EVar.piCustomerID = 0; EVar.piCurrencyID = -1; EVar.piPaymentID = -1; EVar.piShipID = -1;
            EVar.pySaleDate = DateTime.Today; EVar.psSaleNo = "";
            EVar.pcSaleTax = 0M; EVar.pcSaleGST = 0M; EVar.pmSaleSurcharge = 0M; EVar.pcSaleDiscount = 0M;
            EVar.pmSaleInstAmount = 0M; EVar.pmSaleInstReceived = 0M;
            EVar.piSalePerID = 0; EVar.psSaleAttention = ""; EVar.psSaleTo = ""; EVar.ptSaleAddress = "";
            EVar.piSendCusID = 0; EVar.piSendPerID = 0; EVar.psSendAttention = ""; EVar.psSendTo = ""; EVar.ptSendAddress = "";
            EVar.psCollectionNo = ""; EVar.ptSaleRemark = "";
            EVar.pbUseOfferPrice = false; EVar.pbSaleInstPrint = false; EVar.pbSaleCollectionDone = false;
            NVar.DATA_READ = false;
            // SaleInstID >0 in the WHERE clause means an id of 0 or below never returns a row.
            EVar.selQuery = "SELECT CustomerID, CurrencyID, PaymentID, ShipID, SaleDate, SaleNo, SaleTax, SaleGST, SaleSurcharge, SaleDiscount, SaleInstAmount, SaleInstReceived, SalePerID, SaleAttention, SaleTo, SaleAddress, SendCusID, SendPerID, SendAttention, SendTo, SendAddress, CollectionNo, SaleRemark, UseOfferPrice, SaleInstPrint, SaleCollectionDone FROM ProductSaleInstruction WHERE SaleInstID >0 AND SaleInstID=" + iSaleInstID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Product Sale"), NEnum.POP.空白);
            if (NVar.SUCCESS == true)
            {
                EVar.piCustomerID               = Convert.ToInt32(drData["CustomerID"]);
                EVar.piCurrencyID               = Convert.ToInt32(drData["CurrencyID"]);
                EVar.piPaymentID                = Convert.ToInt32(drData["PaymentID"]);
                EVar.piShipID                   = Convert.ToInt32(drData["ShipID"]);
                EVar.pySaleDate                 = Convert.ToDateTime(drData["SaleDate"]);
                EVar.psSaleNo                   = Convert.ToString(drData["SaleNo"]);
                EVar.pcSaleTax                  = Convert.ToDecimal(drData["SaleTax"]);
                EVar.pcSaleGST                  = Convert.ToDecimal(drData["SaleGST"]);
                EVar.pmSaleSurcharge            = Convert.ToDecimal(drData["SaleSurcharge"]);
                EVar.pcSaleDiscount             = Convert.ToDecimal(drData["SaleDiscount"]);
                EVar.pmSaleInstAmount           = Convert.ToDecimal(drData["SaleInstAmount"]);
                EVar.pmSaleInstReceived         = Convert.ToDecimal(drData["SaleInstReceived"]);
                EVar.piSalePerID                = Convert.ToInt32(drData["SalePerID"]);
                EVar.psSaleAttention            = Convert.ToString(drData["SaleAttention"]);
                EVar.psSaleTo                   = Convert.ToString(drData["SaleTo"]);
                EVar.ptSaleAddress              = Convert.ToString(drData["SaleAddress"]);
                EVar.piSendCusID                = Convert.ToInt32(drData["SendCusID"]);
                EVar.piSendPerID                = Convert.ToInt32(drData["SendPerID"]);
                EVar.psSendAttention            = Convert.ToString(drData["SendAttention"]);
                EVar.psSendTo                   = Convert.ToString(drData["SendTo"]);
                EVar.ptSendAddress              = Convert.ToString(drData["SendAddress"]);
                EVar.psCollectionNo             = Convert.ToString(drData["CollectionNo"]);
                EVar.ptSaleRemark               = Convert.ToString(drData["SaleRemark"]);
                EVar.pbUseOfferPrice            = Convert.ToBoolean(drData["UseOfferPrice"]);
                EVar.pbSaleInstPrint            = Convert.ToBoolean(drData["SaleInstPrint"]);
                EVar.pbSaleCollectionDone       = Convert.ToBoolean(drData["SaleCollectionDone"]);
                NVar.DATA_READ = true;
            }
        }
        /// <summary>
        /// Loads one sale line. It overwrites EVar.piSaleInstID, the create method's output field,
        /// and EVar.pbShipFromStock, which 讀產品交貨 also fills.
        /// </summary>
        static public void 讀產品銷售(int iSaleID)
        {
            EVar.piSaleInstID = 0; EVar.piProductID = 0; EVar.pdSaleQuantity = 0M;
            EVar.pmSalePrice = 0M; EVar.pmSaleFee = 0M; EVar.pcSaleCharge = 0M;
            EVar.ptSaleNote = ""; EVar.pbShipFromStock = false; 
            NVar.DATA_READ = false;
            EVar.selQuery = "SELECT SaleInstID, ProductID, SaleQuantity, SalePrice, SaleFee, SaleCharge, SaleNote, ShipFromStock FROM ProductSale WHERE SaleID >0 AND SaleID=" + iSaleID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Sale Item"), NEnum.POP.空白);
            if (NVar.SUCCESS == true)
            {
                EVar.piSaleInstID           = Convert.ToInt32(drData["SaleInstID"]);
                EVar.piProductID            = Convert.ToInt32(drData["ProductID"]);
                EVar.pdSaleQuantity         = Convert.ToDecimal(drData["SaleQuantity"]);
                EVar.pmSalePrice            = Convert.ToDecimal(drData["SalePrice"]);
                EVar.pmSaleFee              = Convert.ToDecimal(drData["SaleFee"]);
                EVar.pcSaleCharge           = Convert.ToDecimal(drData["SaleCharge"]);
                EVar.ptSaleNote             = Convert.ToString(drData["SaleNote"]);
                EVar.pbShipFromStock        = Convert.ToBoolean(drData["ShipFromStock"]);
                NVar.DATA_READ = true;
            }
        }
        /// <summary>
        /// Sums the view's SaleExtended over the sale's lines, before tax.
        /// </summary>
        static public decimal 算產品銷售指示_稅前小計(int iSaleInstID)
        {
            EVar.selQuery = "SELECT sum(SaleExtended) AS TotalSaleExtendedSum FROM vProductSale WHERE SaleInstID=" + iSaleInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Product Sale Extended Total"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Each line is scaled by one plus both rates: an extended value of 100 with SaleTax 0.05
        /// and SaleGST 0.07 gives 112.
        /// </summary>
        static public decimal 算產品銷售指示稅後小計(int iSaleInstID)
        {
            EVar.selQuery = "SELECT sum(SaleExtended * (1 + SaleTax + SaleGST)) AS TotalSaleTaxedSum FROM vProductSale WHERE SaleInstID=" + iSaleInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calcualte Product Sale Taxed Total"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Grand total = sum of the discounted line totals + the sale surcharge. SaleSurcharge is
        /// an instruction column, so when each line row carries it, avg counts it once: lines of 50
        /// and 70 with a surcharge of 10 give 130.
        /// </summary>
        static public decimal 算產品銷售指示稅後總額(int iSaleInstID)
        {
            EVar.selQuery = "SELECT sum(SaleDiscountSum) + avg(SaleSurcharge) AS SaleInstAmount FROM vProductSale WHERE SaleInstID=" + iSaleInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Product Sale Grand Total"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Reports whether the product appears on any line of the sale, whatever its price or flag.
        /// </summary>
        static public bool 查產品在產品銷售(int iSaleInstID, int iProductID)
        {
            EVar.selQuery = " SaleID FROM ProductSale WHERE SaleInstID=" + iSaleInstID.ToString() + " AND ProductID=" + iProductID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Product in Product Sale"), true, NEnum.POP.空白);
        }
        #endregion

        #region 產品貨倉 ProductStore
        /// <summary>
        /// Records a manual stock movement for a product. DeliveryID and SaleID are stored as 0, so
        /// the row is not tied to any delivery or sale. At least one of the in and out quantities
        /// must be positive.
        /// </summary>
        static public void 增產品貨倉(int iProductID, int EMPLOYEE_ID, int ORGANIZATION_ID, DateTime yProductStoreDate, decimal dProductIn, decimal dProductOut, string sProductStoreReference, string tProductStoreNote, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Add ProductStore");
            EVar.piProductStoreID = -1; NVar.SUCCESS = false;
            if (iProductID > 0)
            {
                if (dProductIn > 0 || dProductOut > 0)
                {
                    EVar.piProductStoreID = EShare.取下證(EEnum.Table.PRODUCT_STORE);
                    StringBuilder sb = new StringBuilder();
                    sb.Append("INSERT INTO ProductStore (ProductStoreID, ProductID, DeliveryID, SaleID, EmployeeID, OrganizationID, ProductStoreDate, ProductIn, ProductOut, ProductStoreReference, ProductStoreNote) VALUES ");
                    sb.Append("('" + EVar.piProductStoreID.ToString() + "', ");
                    sb.Append("'" + iProductID.ToString() + "', ");
                    // The two literal zeros fill DeliveryID and SaleID; rows for deliveries and
                    // sales come from 維產品貨倉_依直接出倉 instead.
                    sb.Append("'0', '0', ");
                    sb.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    sb.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append("'" + yProductStoreDate.Date.ToString("yyy-MM-dd") + "', ");
                    sb.Append("'" + dProductIn.ToString() + "', ");
                    sb.Append("'" + dProductOut.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sProductStoreReference.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tProductStoreNote.Replace("'", "''").Trim() + "') ");
                    NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    // The return after a successful write skips the error message at the end,
                    // which is reached only when the product id or quantities fail the checks.
                    return;
                }
            }
            // This message covers both a non-positive product id and two quantities that are not
            // positive.
            MessageBox.Show(ESystem.譯整段句子("Product In") + " and " + ESystem.譯整段句子("Product Out") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Corrects a stock row's employee, date, quantities and texts. The product and the
        /// delivery or sale link are never changed here.
        /// </summary>
        static public void 改產品貨倉(int iProductStoreID, 
                        int EMPLOYEE_ID, DateTime yProductStoreDate, decimal dProductIn, decimal dProductOut, string sProductStoreReference, string tProductStoreNote, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct ProductStore");
            NVar.SUCCESS = false;
            if (iProductStoreID > 0)
            {
                if (dProductIn > 0 || dProductOut > 0)
                {
                    if (EShare.查存在(EEnum.Table.PRODUCT_STORE, iProductStoreID))
                    {
                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE ProductStore SET ");
                        sb.Append("EmployeeID='"            + EMPLOYEE_ID.ToString() + "', ");
                        sb.Append("ProductStoreDate='"      + yProductStoreDate.Date.ToString("yyy-MM-dd") + "', ");
                        sb.Append("ProductIn='"             + dProductIn.ToString() + "', ");
                        sb.Append("ProductOut='"            + dProductOut.ToString() + "', ");
                        sb.Append("ProductStoreReference= " + NVar.SQL_N + sProductStoreReference.Replace("'", "''").Trim() + "', ");
                        sb.Append("ProductStoreNote= "      + NVar.SQL_N + tProductStoreNote.Replace("'", "''").Trim() + "' ");
                        sb.Append("WHERE ProductStoreID="   + iProductStoreID.ToString());
                        NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
                    }
                    else  MessageBox.Show("ProductStoreID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    // This return follows both the update and the "NOT exist" message, so the
                    // quantity error at the end appears only for an invalid id or quantities.
                    return;
                }
            }
            MessageBox.Show(ESystem.譯整段句子("Product In") + " and " + ESystem.譯整段句子("Product Out") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Keeps the single ProductStore row of a delivery or sale line in step with it: inserts
        /// one when none exists, updates it when positive quantities are given, and deletes it when
        /// both quantities are 0. Called with only the ids and date, all other arguments take their
        /// defaults of zero and blank, which selects the delete path for an existing row.
        /// </summary>
        static public void 維產品貨倉_依直接出倉(int iDeliveryID, int iSaleID, DateTime yProductStoreDate, int EMPLOYEE_ID = 0, int iProductID = 0,
                        int ORGANIZATION_ID = 0, decimal dProductIn = 0, decimal dProductOut = 0, string sProductStoreReference = "", string tProductStoreNote = "", NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Maintain ProductStore By Process ID");
            NVar.SUCCESS = false;
            // Because && binds tighter than ||, the test reads (an id > 0 and a quantity > 0) or
            // iProductID == 0. Example: delivery 7, product 3, out 5 passes on the first part;
            // delivery 7 with every default passes because the product id is 0.
            if ((iDeliveryID > 0 || iSaleID > 0) && (dProductIn > 0 || dProductOut > 0) || iProductID == 0)
            {
                StringBuilder sb = new StringBuilder();
                // The existence check is given the delivery and sale ids, so the pair identifies
                // the row to update or delete.
                if (!EShare.查存在(EEnum.Table.PRODUCT_STORE, 0, "", "", iDeliveryID, iSaleID))
                {
                    sb.Append("INSERT INTO ProductStore (ProductStoreID, ProductID, DeliveryID, SaleID, EmployeeID, OrganizationID, ProductStoreDate, ProductIn, ProductOut,  ProductStoreReference, ProductStoreNote) VALUES ");
                    // The new row's id is taken inline from EShare.取下證 and is not kept in
                    // EVar.piProductStoreID.
                    sb.Append("('"  + EShare.取下證(EEnum.Table.PRODUCT_STORE).ToString() + "', ");
                    sb.Append("'"   + iProductID.ToString() + "', ");
                    sb.Append("'"   + iDeliveryID.ToString() + "', ");
                    sb.Append("'"   + iSaleID.ToString() + "', ");
                    sb.Append("'"   + EMPLOYEE_ID.ToString() + "', ");
                    sb.Append("'"   + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append("'"   + yProductStoreDate.Date.ToString("yyy-MM-dd") + "', ");
                    sb.Append("'"   + dProductIn.ToString() + "', ");
                    sb.Append("'"   + dProductOut.ToString() + "', ");
                    sb.Append(NVar.SQL_N + sProductStoreReference.Replace("'", "''").Trim() + "', ");
                    sb.Append(NVar.SQL_N + tProductStoreNote.Replace("'", "''").Trim() + "') ");
                }
                else
                {
                    // Within the existing-row branch, positive quantities rewrite the row and zero
                    // quantities delete it.
                    if (dProductIn > 0 || dProductOut > 0)
                    { 
                        sb.Append("UPDATE ProductStore SET ");
                        sb.Append("EmployeeID='"             + EMPLOYEE_ID.ToString() + "', ");
                        sb.Append("ProductStoreDate='"       + yProductStoreDate.Date.ToString("yyy-MM-dd") + "', ");
                        sb.Append("ProductIn='"              + dProductIn.ToString() + "', ");
                        sb.Append("ProductOut='"             + dProductOut.ToString() + "', ");
                        sb.Append("ProductStoreReference= "  + NVar.SQL_N + sProductStoreReference.Replace("'", "''").Trim() + "', ");
                        sb.Append("ProductStoreNote= "       + NVar.SQL_N + tProductStoreNote.Replace("'", "''").Trim() + "' ");
                    }
                    else sb.Append("DELETE FROM ProductStore ");
                    // The WHERE clause is built from whichever ids are positive: delivery 7 alone
                    // gives WHERE DeliveryID=7; sale 9 alone gives WHERE SaleID=9; both give WHERE
                    // DeliveryID=7 AND SaleID=9.
                    if (iDeliveryID > 0)     sb.Append("WHERE DeliveryID=" + iDeliveryID.ToString());
                    if (iSaleID > 0)            sb.Append((iDeliveryID > 0 ? " AND " : "WHERE ") + "SaleID="     + iSaleID.ToString());
                }
                NSQL.寫(sb.ToString(), EVar.sPopTitle, NEnum.POP.空白);
            }
            else MessageBox.Show(ESystem.譯整段句子("Product In") + " and " + ESystem.譯整段句子("Product Out") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Deletes one stock row by id, without checking whether a delivery or sale line refers to
        /// it.
        /// </summary>
        static public void 刪產品貨倉(int iProductStoreID, NEnum.POP ePopMessage = NEnum.POP.空白)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete ProductStore");
            NVar.SUCCESS = false;
            if (iProductStoreID != 0)
            {
                    EVar.selQuery = "DELETE FROM ProductStore WHERE ProductStoreID=" + iProductStoreID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.空白);
            }
            else MessageBox.Show("ProductStoreID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        /// <summary>
        /// Both ids are matched exactly, so the pair given here must be the same pair that was
        /// stored, for example a delivery id with a SaleID of 0.
        /// </summary>
        static public DateTime 取產品貨倉_直接出庫日(int iDeliveryID, int iSaleID)
        {
            EVar.selQuery = "SELECT ProductStoreDate FROM ProductStore WHERE DeliveryID=" + iDeliveryID.ToString() + " AND SaleID=" + iSaleID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Ship-From-Stock Date"), DateTime.Today, NEnum.POP.空白);
        }
        /// <summary>
        /// Stock is the total of in minus out over all of the product's rows: in 50 and 30, out 20
        /// gives 60. With no rows, 0M is the fallback argument.
        /// </summary>
        static public decimal 算產品存貨(int iProductID)
        {
            EVar.selQuery = "SELECT sum(ProductIn - ProductOut) FROM ProductStore WHERE ProductID=" + iProductID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Product Store Stock"), 0M, NEnum.POP.空白);
        }
        /// <summary>
        /// Reports whether the product has any ProductStore row at all; false is passed where the
        /// other 查有無 calls here pass true.
        /// </summary>
        static public bool 查產品貨倉有紀錄(int iProductID)
        {
            EVar.selQuery = " ProductID FROM ProductStore WHERE ProductID=" + iProductID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Product in Product Store"), false, NEnum.POP.空白);
        }
        #endregion
    }
}
