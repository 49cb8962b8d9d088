/*
 * Records purchasing activity in a database through static methods: purchase order headers and
 * lines, material receive headers and lines, supplier bill headers and lines, direct material
 * buying headers and lines, and warehouse stock movements. Almost every write method sets
 * EVar.sPopTitle and clears NVar.SUCCESS, then checks its inputs and existing rows through EShare.
 * It then either builds one SQL text with a StringBuilder and hands it to NSQL.寫, or shows a
 * MessageBox when a check fails. New records take an ID from EShare.取下證 after a lookup returns a
 * negative value, and that ID is left in an EVar field for the caller. The 讀 methods copy one row
 * into EVar fields, and several writers call them first and then test those fields, so EVar and
 * NVar carry state from one call to the next. Data moves from order lines to receive lines capped
 * by each line's balance, then to bill lines that mark receipts billed, and the 驗 methods
 * recompute the status flags afterwards.
 */
using System;
using System.Data;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using System.Data.SQLite;
using CalvaFen;
using Eagle2CSClass;

namespace Eagle2CSClass
{
    /// <summary>
    /// The class holds no fields of its own. Every input and result passes through the shared
    /// statics EVar and NVar, and each query method overwrites EVar.selQuery, so a value read from
    /// EVar is only valid until the next call that writes the same field. Calls made from several
    /// threads at once would all share this one set of state.
    /// </summary>
    public static class EPurchase
    {
        #region 採購訂單指示

        #region 新採購訂單指示
        /// <summary>
        /// 新採購訂單指示
        /// </summary>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="iPurchasePerID">採購接洽人ID</param>
        /// <param name="iShipID">運送方式ID</param>
        /// <param name="iPaymentID">付款方式ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="sPurchaseNo">採購訂單編號</param>
        /// <param name="yPurchaseDate">採購日期</param>
        /// <param name="mPurchaseSurcharge">採購附加費</param>
        /// <param name="cPurchaseDiscount">採購折扣</param>
        /// <param name="sPurchaseAttention">採購接受人</param>
        /// <param name="iShipOrgID">送貨機構ID機</param>
        /// <param name="iShipPerID">送貨區域人ID</param>
        /// <param name="sShipAttention">送貨區域人</param>
        /// <param name="sShipTo">送貨機構</param>
        /// <param name="tShipAddress">送貨地址</param>
        /// <param name="iBillOrgID">請款機構ID</param>
        /// <param name="iBillPerID">請款地區人ID</param>
        /// <param name="sBillAttention">請款地區人</param>
        /// <param name="sBillTo">請款機構</param>
        /// <param name="tBillAddress">請款地址</param>
        /// <param name="tPurchaseRemark">採購備註</param>
        /// <param name="bBillAfterInstClear">所有物料收到帳單處理才開帳單</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 新採購訂單指示(Int32 iSupplierID, Int32 iPurchasePerID, Int32 iShipID, Int32 iPaymentID, Int32 EMPLOYEE_ID, Int32 ORGANIZATION_ID, string sPurchaseNo, DateTime yPurchaseDate, Decimal mPurchaseSurcharge, Decimal cPurchaseDiscount, string sPurchaseAttention, Int32 iShipOrgID, Int32 iShipPerID, string sShipAttention, string sShipTo, string tShipAddress, Int32 iBillOrgID, Int32 iBillPerID, string sBillAttention, string sBillTo, string tBillAddress, string tPurchaseRemark, Boolean bBillAfterInstClear, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // The title is set before any check so that every message box and the NSQL.寫 call
            // below use it. EVar.piPurchaseInstID starts at -1 so a call that fails validation
            // leaves no usable ID behind. EXIST and SUCCESS are cleared so that flags from an
            // earlier call cannot be mistaken for the result of this one.
            EVar.sPopTitle = ESystem.譯句子("New Purchase Order");
            EVar.piPurchaseInstID = -1;
            NVar.EXIST = false;
            NVar.SUCCESS = false;

            // Both the supplier and the number are required. A supplier ID of 0 with a valid
            // number reaches the same "MUST NOT Blank" message as a blank number.
            // String.IsNullOrWhiteSpace also rejects null, so the Replace call on sPurchaseNo
            // below never sees a null number.
            if ((iSupplierID > 0) && (!String.IsNullOrWhiteSpace(sPurchaseNo)))
            {
                // Only the table and the order number go to EShare.取證 here, whereas the receive,
                // bill and buy headers below also pass the supplier ID. A negative result means no
                // header with this number was found. A non-negative result is the existing
                // header's ID, and it stays in EVar.piPurchaseInstID for the caller even though
                // nothing is written.
                EVar.piPurchaseInstID = EShare.取證(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, sPurchaseNo);
                if (EVar.piPurchaseInstID < 0)
                {
                    // The new ID is allocated just before the insert and kept in
                    // EVar.piPurchaseInstID. Because the method returns nothing, that field is how
                    // callers learn the ID of the header they created, and it is only reliable
                    // while NVar.SUCCESS is true.
                    EVar.piPurchaseInstID = EShare.取下證(EEnum.Table.PURCHASE_ORDER_INSTRUCTION);
                    StringBuilder tSQL = new StringBuilder();
                    // The column list has 24 names and the appends below add 24 values in the same
                    // order. Adding, removing or moving a column means changing both places
                    // together, or values land in the wrong columns.
                    tSQL.Append("INSERT INTO PurchaseOrderInstruction (PurchaseInstID, SupplierID, PurchasePerID, ShipID, PaymentID, EmployeeID, OrganizationID, PurchaseNo, PurchaseDate, PurchaseSurcharge, PurchaseDiscount, PurchaseAttention, ShipOrgID, ShipPerID, ShipAttention, ShipTo, ShipAddress, BillOrgID, BillPerID, BillAttention, BillTo, BillAddress, PurchaseRemark, BillAfterInstClear) VALUES ");

                    // Numeric values are written as quoted literals, the same way as text. Every
                    // value ends with "', " except the last, which closes the value list with "')
                    // ".
                    tSQL.Append("('" + EVar.piPurchaseInstID.ToString() + "', ");
                    tSQL.Append("'" + iSupplierID.ToString() + "', ");
                    tSQL.Append("'" + iPurchasePerID.ToString() + "', ");
                    tSQL.Append("'" + iShipID.ToString() + "', ");
                    tSQL.Append("'" + iPaymentID.ToString() + "', ");
                    tSQL.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    tSQL.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    // NVar.SQL_N comes where numeric values have a plain opening quote, and the
                    // trailing "'" closes the literal. Doubling each single quote keeps it inside
                    // the literal: PO'7 becomes PO''7. Trim then drops outer spaces. Every other
                    // text parameter gets the same treatment, and any of them passed as null would
                    // throw NullReferenceException at Replace.
                    tSQL.Append(NVar.SQL_N + sPurchaseNo.Replace("'","''").Trim() + "', ");
                    // .Date drops the time part. The same format string is used for every date
                    // written or compared anywhere in this class, so stored dates and the equality
                    // tests in the lookup queries agree with each other.
                    tSQL.Append("'" + yPurchaseDate.Date.ToString("yyy-MM-dd") + "', ");
                    tSQL.Append("'" + mPurchaseSurcharge.ToString() + "', ");
                    tSQL.Append("'" + cPurchaseDiscount.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + sPurchaseAttention.Replace("'", "''").Trim() + "', ");

                    tSQL.Append("'" + iShipOrgID.ToString() + "', ");
                    tSQL.Append("'" + iShipPerID.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + sShipAttention.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + sShipTo.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + tShipAddress.Replace("'", "''").Trim() + "', ");

                    tSQL.Append("'" + iBillOrgID.ToString() + "', ");
                    tSQL.Append("'" + iBillPerID.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + sBillAttention.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + sBillTo.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + tBillAddress.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + tPurchaseRemark.Replace("'", "''").Trim() + "', ");
                    // The Boolean goes through NConvert.翻是否為一零, the same conversion used for every
                    // flag column in this class. The 讀 methods turn the stored value back into a
                    // Boolean with Convert.ToBoolean.
                    tSQL.Append("'" + NConvert.翻是否為一零(bBillAfterInstClear) + "') ");

                    // The write always passes NEnum.POP.ALL. ePopMessage only decides what happens
                    // on a duplicate number in the branch below.
                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    // With NUMBER or the default ALL, a duplicate number is reported silently
                    // through NVar.EXIST = true, and SUCCESS stays false. Any other POP value
                    // shows a box instead. Either way, EVar.piPurchaseInstID holds the existing
                    // header's ID found above, so a caller can switch to that header.
                    if (ePopMessage == NEnum.POP.NUMBER || ePopMessage == NEnum.POP.ALL)
                    {
                        NVar.EXIST = true;
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("PO No") + " '" + sPurchaseNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                // This message is also reached when the supplier ID is 0 or negative, not only
                // when the number is blank or null.
                MessageBox.Show(ESystem.譯整段句子("PO No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion


        #region 更採購訂單指示
        /// <summary>
        /// 更採購訂單指示
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <param name="iPurchasePerID">採購接洽人ID</param>
        /// <param name="iShipID">運送方式ID</param>
        /// <param name="iPaymentID">付款方式ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="yPurchaseDate">採購日期</param>
        /// <param name="mPurchaseSurcharge">採購附加費</param>
        /// <param name="cPurchaseDiscount">採購折扣</param>
        /// <param name="sPurchaseAttention">採購接受人</param>
        /// <param name="iShipOrgID">送貨機構ID機</param>
        /// <param name="iShipPerID">送貨區域人ID</param>
        /// <param name="sShipAttention">送貨區域人</param>
        /// <param name="sShipTo">送貨機構</param>
        /// <param name="tShipAddress">送貨地址</param>
        /// <param name="iBillOrgID">請款機構ID</param>
        /// <param name="iBillPerID">請款地區人ID</param>
        /// <param name="sBillAttention">請款地區人</param>
        /// <param name="sBillTo">請款機構</param>
        /// <param name="tBillAddress">請款地址</param>
        /// <param name="tPurchaseRemark">採購備註</param>
        /// <param name="bBillAfterInstClear">所有物料收到帳單處理才開帳單</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 更採購訂單指示(Int32 iPurchaseInstID, Int32 iPurchasePerID, Int32 iShipID, Int32 iPaymentID, Int32 EMPLOYEE_ID, DateTime yPurchaseDate, Decimal mPurchaseSurcharge, Decimal cPurchaseDiscount, string sPurchaseAttention, Int32 iShipOrgID, Int32 iShipPerID, string sShipAttention, string sShipTo, string tShipAddress, Int32 iBillOrgID, Int32 iBillPerID, string sBillAttention, string sBillTo, string tBillAddress, string tPurchaseRemark, Boolean bBillAfterInstClear, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // SUCCESS is cleared first so that it stays false on every rejected path. Only the
            // NSQL.寫 call can change it.
            EVar.sPopTitle = ESystem.譯句子("Update Purchase Order");
            NVar.SUCCESS = false;

            // Rejects 0 and negative IDs alike; the message mentions zero for both.
            if (iPurchaseInstID > 0)
            {

                // The existence check comes before the printed check, so a missing header gets
                // "NOT exist" rather than the printed message.
                if (EShare.查存在(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID))
                {
                    // Once the header's PRINTED state is true, this full update is refused.
                    // 更採購訂單指示_已列印, which writes PurchaseInstPrint, does not apply this guard to
                    // itself.
                    if (!EShare.查是否_依證(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        StringBuilder tSQL = new StringBuilder();
                        // SupplierID, OrganizationID and PurchaseNo are not in the SET list, so
                        // they keep the values written by 新採購訂單指示. That is why no number-clash
                        // check is made here, unlike the receive, bill and buy header updates.
                        tSQL.Append("UPDATE PurchaseOrderInstruction SET ");

                        tSQL.Append("PurchasePerID='" + iPurchasePerID.ToString() + "', ");
                        tSQL.Append("ShipID='" + iShipID.ToString() + "', ");
                        tSQL.Append("PaymentID='" + iPaymentID.ToString() + "', ");
                        tSQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                        tSQL.Append("PurchaseDate='" + yPurchaseDate.Date.ToString("yyy-MM-dd") + "', ");
                        tSQL.Append("PurchaseSurcharge='" + mPurchaseSurcharge.ToString() + "', ");
                        tSQL.Append("PurchaseDiscount='" + cPurchaseDiscount.ToString() + "', ");
                        tSQL.Append("PurchaseAttention= " + NVar.SQL_N + sPurchaseAttention.Replace("'", "''").Trim() + "', ");

                        tSQL.Append("ShipOrgID='" + iShipOrgID.ToString() + "', ");
                        tSQL.Append("ShipPerID='" + iShipPerID.ToString() + "', ");
                        tSQL.Append("ShipAttention= " + NVar.SQL_N + sShipAttention.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("ShipTo= " + NVar.SQL_N + sShipTo.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("ShipAddress= " + NVar.SQL_N + tShipAddress.Replace("'", "''").Trim() + "', ");

                        tSQL.Append("BillOrgID='" + iBillOrgID.ToString() + "', ");
                        tSQL.Append("BillPerID='" + iBillPerID.ToString() + "', ");
                        tSQL.Append("BillAttention= " + NVar.SQL_N + sBillAttention.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("BillTo= " + NVar.SQL_N + sBillTo.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("BillAddress= " + NVar.SQL_N + tBillAddress.Replace("'", "''").Trim() + "', ");

                        tSQL.Append("PurchaseRemark= " + NVar.SQL_N + tPurchaseRemark.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("BillAfterInstClear='" + NConvert.翻是否為一零(bBillAfterInstClear) + "' ");
                        // The WHERE clause compares the numeric ID unquoted. The value appended
                        // just before it ends with a space instead of a comma, so the SET list
                        // closes cleanly.
                        tSQL.Append("WHERE PurchaseInstID=" + iPurchaseInstID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Purchase Order") + " had issued or start receiveing. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("PurchaseInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PurchaseInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        /// <summary>
        /// Writes only PurchaseInstAmount for one header, behind the same existence and PRINTED
        /// guards as the full update. A zero amount is accepted. A negative amount fails the first
        /// test and is reported with the "MUST NOT Zero" text written for the ID.
        /// </summary>
        public static void 更採購訂單指示_總額(Int32 iPurchaseInstID, Decimal mPurchaseInstAmount, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Purchase Order Total Amount");
            NVar.SUCCESS = false;

            if ((iPurchaseInstID > 0) && (mPurchaseInstAmount >= 0))
            {
                if (EShare.查存在(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID))
                {
                    if (!EShare.查是否_依證(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        StringBuilder tSQL = new StringBuilder();
                        // The amount is stored exactly as passed; no total is recomputed from the
                        // order lines here.
                        tSQL.Append("UPDATE PurchaseOrderInstruction SET PurchaseInstAmount='" + mPurchaseInstAmount.ToString() + "' ");
                        tSQL.Append("WHERE PurchaseInstID=" + iPurchaseInstID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Purchase Order") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("PurchaseInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PurchaseInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Follows the same guards and flow as the amount update above, but writes
        /// PurchaseInstDeposit. For example, ID 12 with a deposit of 0 passes, while a deposit of
        /// -1 shows the zero-ID message.
        /// </summary>
        public static void 更採購訂單指示_總押金(Int32 iPurchaseInstID, Decimal mPurchaseInstDeposit, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Purchase Order Total Deposit");
            NVar.SUCCESS = false;

            if ((iPurchaseInstID > 0) && (mPurchaseInstDeposit >= 0))
            {
                if (EShare.查存在(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID))
                {
                    if (!EShare.查是否_依證(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        StringBuilder tSQL = new StringBuilder();
                        tSQL.Append("UPDATE PurchaseOrderInstruction SET PurchaseInstDeposit='" + mPurchaseInstDeposit.ToString() + "' ");
                        tSQL.Append("WHERE PurchaseInstID=" + iPurchaseInstID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Purchase Order") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("PurchaseInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PurchaseInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Rewrites only the three attention texts of a header. It is still blocked once the header
        /// is printed, and all three strings must be non-null for the Replace calls.
        /// </summary>
        public static void 更採購訂單指示_接收人(Int32 iPurchaseInstID, string sPurchaseAttention, string sShipAttention, string sBillAttention, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Purchase Order Attention");
            NVar.SUCCESS = false;

            if (iPurchaseInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID))
                {
                    if (!EShare.查是否_依證(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        StringBuilder tSQL = new StringBuilder();
                        tSQL.Append("UPDATE PurchaseOrderInstruction SET ");
                        tSQL.Append("PurchaseAttention= " + NVar.SQL_N + sPurchaseAttention.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("ShipAttention= " + NVar.SQL_N + sShipAttention.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("BillAttention= " + NVar.SQL_N + sBillAttention.Replace("'", "''").Trim() + "' ");
                        tSQL.Append("WHERE PurchaseInstID=" + iPurchaseInstID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Purchase Order") + " had issued. " + ESystem.譯整段句子("Update") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("PurchaseInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PurchaseInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Sets or clears PurchaseInstPrint with only the existence guard. It does not check the
        /// PRINTED state that guards the other header updates, so it also works on a header that is
        /// already printed.
        /// </summary>
        public static void 更採購訂單指示_已列印(Int32 iPurchaseInstID, Boolean bPurchaseInstPrint, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Purchase Order Printed");
            NVar.SUCCESS = false;

            if (iPurchaseInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID))
                {
                    StringBuilder tSQL = new StringBuilder();
                    tSQL.Append("UPDATE PurchaseOrderInstruction SET PurchaseInstPrint='" + NConvert.翻是否為一零(bPurchaseInstPrint) + "' ");
                    tSQL.Append("WHERE PurchaseInstID=" + iPurchaseInstID.ToString());

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show("PurchaseInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PurchaseInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 驗採購訂單指示_已收清
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 驗採購訂單指示_已收清(Int32 iPurchaseInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // PurchaseInstClear is not taken from the caller: EShare.查已完成 with INST_CLEAR decides
            // it at call time. This method therefore has to be called again whenever the lines or
            // receipts it depends on change.
            EVar.sPopTitle = ESystem.譯句子("Update Purchase Order Clear");
            NVar.SUCCESS = false;

            if (iPurchaseInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID))
                {
                    StringBuilder tSQL = new StringBuilder();
                    // The check runs while the SQL text is being built, so its result reflects the
                    // database before this UPDATE executes.
                    tSQL.Append("UPDATE PurchaseOrderInstruction SET PurchaseInstClear='" + NConvert.翻是否為一零(EShare.查已完成(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID, EEnum.Done.INST_CLEAR)) + "' ");
                    tSQL.Append("WHERE PurchaseInstID=" + iPurchaseInstID.ToString());

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show("PurchaseInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PurchaseInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 除採購訂單指示
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 除採購訂單指示(Int32 iPurchaseInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove Purchase Order");
            NVar.SUCCESS = false;

            // Tests != 0 rather than > 0, so a negative ID goes on to the content and printed
            // checks instead of being rejected here.
            if (iPurchaseInstID != 0)
            {
                // A header for which EShare.查有內容 is true is refused before its printed state is
                // even checked. Its content has to be removed first, for example with 刪採購訂單 for
                // each line.
                if (!EShare.查有內容(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID))
                {
                    // A printed header is refused as well, even when it has no content.
                    if (!EShare.查是否_依證(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, iPurchaseInstID, 0, EEnum.GetBoolean.PRINTED))
                    {
                        // The statement is stored in the shared EVar.selQuery before being passed
                        // on, replacing whatever query text the last call left there.
                        EVar.selQuery = "DELETE FROM PurchaseOrderInstruction WHERE PurchaseInstID=" + iPurchaseInstID.ToString();

                        NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Purchase Order") + " had issued. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Purchase Order") + " has content. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PurchaseInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region 材料採購
        #region 新材料採購
        /// <summary>
        /// 訂立採購項目
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <param name="iCostID">材料成本準則ID</param>
        /// <param name="dPurchaseQuantity">採購量</param>
        /// <param name="mPurchaseCost">採購成本</param>
        /// <param name="mPurchaseFee">採購運費</param>
        /// <param name="cPurchaseCharge">採購費率</param>
        /// <param name="yPurchaseETA">採購預定到貨日</param>
        /// <param name="tPurchaseNote">採購備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 積採購訂單(Int32 iPurchaseInstID, Int32 iCostID, Decimal dPurchaseQuantity, Decimal mPurchaseCost, Decimal mPurchaseFee, Decimal cPurchaseCharge, DateTime yPurchaseETA, string tPurchaseNote, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // EVar.piPurchaseID starts at -1. It ends holding either the new line's ID or the ID
            // of the existing line that received the extra quantity.
            EVar.sPopTitle = ESystem.譯句子("Add Purchase Item");
            EVar.piPurchaseID = -1;
            NVar.SUCCESS = false;

            // The quantity must be strictly positive and both IDs positive. Any failure gives the
            // quantity message, even when the real cause is a zero header or cost ID.
            if ((iPurchaseInstID > 0) && (iCostID > 0) && (dPurchaseQuantity > 0))
            {
                StringBuilder tSQL = new StringBuilder();
                // Looks for a line on the same header with the same cost ID, cost, fee, charge and
                // ETA date; only such a line has the new quantity merged into it. A difference in
                // any one of these values makes a separate line, for example the same cost ID with
                // a later ETA.
                EVar.piPurchaseID = 取採購訂單證_依材料成本詳情(iPurchaseInstID, iCostID, mPurchaseCost, mPurchaseFee, cPurchaseCharge, yPurchaseETA);
                if (EVar.piPurchaseID < 0)
                {
                    // No match (-1): a new PurchaseOrder ID is allocated and a full row is
                    // inserted.
                    EVar.piPurchaseID = EShare.取下證(EEnum.Table.PURCHASE_ORDER);
                    tSQL.Append("INSERT INTO PurchaseOrder (PurchaseID, PurchaseInstID, CostID, PurchaseQuantity, PurchaseCost, PurchaseFee, PurchaseCharge, PurchaseETA, PurchaseNote) VALUES ");

                    tSQL.Append("('" + EVar.piPurchaseID.ToString() + "', ");
                    tSQL.Append("'" + iPurchaseInstID.ToString() + "', ");
                    tSQL.Append("'" + iCostID.ToString() + "', ");
                    tSQL.Append("'" + dPurchaseQuantity.ToString() + "', ");
                    tSQL.Append("'" + mPurchaseCost.ToString() + "', ");
                    tSQL.Append("'" + mPurchaseFee.ToString() + "', ");
                    tSQL.Append("'" + cPurchaseCharge.ToString() + "', ");
                    tSQL.Append("'" + yPurchaseETA.Date.ToString("yyy-MM-dd") + "', ");
                    // The note is only written on insert. When a matching line is found, its
                    // existing note is kept and tPurchaseNote is not used.
                    tSQL.Append(NVar.SQL_N + tPurchaseNote.Replace("'", "''").Trim() + "') ");
                }
                else
                {
                    tSQL.Append("UPDATE PurchaseOrder SET ");
                    // The new quantity is the passed amount plus the line's current
                    // PurchaseQuantity, read by the subquery, all within one statement. For a line
                    // holding 5, adding 3 with the same cost details gives 8.
                    tSQL.Append("PurchaseQuantity='" + dPurchaseQuantity.ToString() + "' + (SELECT sum(PurchaseQuantity) FROM PurchaseOrder WHERE PurchaseID=" + EVar.piPurchaseID.ToString() + ") ");
                    tSQL.Append("WHERE PurchaseID=" + EVar.piPurchaseID.ToString());
                }

                // The insert and the merge share this single write, so SUCCESS reflects whichever
                // branch built tSQL.
                NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
            }
            else
            {
                // Shown for a missing header or cost ID as well, not only for quantities of zero
                // or less.
                MessageBox.Show(ESystem.譯整段句子("Purchase Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion


        #region 改採購訂單
        /// <summary>
        /// 訂改採購項目
        /// </summary>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <param name="dPurchaseQuantity">採購量</param>
        /// <param name="mPurchaseCost">採購成本</param>
        /// <param name="mPurchaseFee">採購運費</param>
        /// <param name="cPurchaseCharge">採購費率</param>
        /// <param name="yPurchaseETA">採購預定到貨日</param>
        /// <param name="tPurchaseNote">採購備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 改採購訂單(Int32 iPurchaseID, Decimal dPurchaseQuantity, Decimal mPurchaseCost, Decimal mPurchaseFee, Decimal cPurchaseCharge, DateTime yPurchaseETA, string tPurchaseNote, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct PurchaseOrder");
            NVar.SUCCESS = false;

            // Zero or negative quantities and non-positive IDs are both rejected here with the
            // quantity message.
            if ((iPurchaseID > 0) && (dPurchaseQuantity > 0))
            {
                if (EShare.查存在(EEnum.Table.PURCHASE_ORDER, iPurchaseID))
                {
                    // The new quantity may not fall below the quantity already received, as
                    // counted by 算採購訂單_總接收 over receipts without a discrepancy ID. With 6
                    // received, 5 is refused and 6 is accepted, since equality is allowed. The
                    // header's PRINTED state is not checked here.
                    if (dPurchaseQuantity >= 算採購訂單_總接收(iPurchaseID))
                    {
                        StringBuilder tSQL = new StringBuilder();
                        tSQL.Append("UPDATE PurchaseOrder SET ");
                        // Every line field except the header and cost IDs is replaced. No method
                        // in this class changes the PurchaseInstID or CostID of an existing line.
                        tSQL.Append("PurchaseQuantity='" + dPurchaseQuantity.ToString() + "', ");
                        tSQL.Append("PurchaseCost='" + mPurchaseCost.ToString() + "', ");
                        tSQL.Append("PurchaseFee='" + mPurchaseFee.ToString() + "', ");
                        tSQL.Append("PurchaseCharge='" + cPurchaseCharge.ToString() + "', ");
                        tSQL.Append("PurchaseETA='" + yPurchaseETA.Date.ToString("yyy-MM-dd") + "', ");
                        tSQL.Append("PurchaseNote= " + NVar.SQL_N + tPurchaseNote.Replace("'", "''").Trim() + "' ");
                        tSQL.Append("WHERE PurchaseID=" + iPurchaseID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Purchase Quantity") + " less than Total " + ESystem.譯整段句子("Receive Quantity") + ".", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("PurchaseID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Purchase Quantity") + " MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion


        #region 驗採購訂單_已收清
        /// <summary>
        /// 驗採購訂單_已收清
        /// </summary>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <param name="cMaterialTolerance">材料容差</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 驗採購訂單_已收清(Int32 iPurchaseID, Decimal cMaterialTolerance, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct PurchaseOrder Clear");
            NVar.SUCCESS = false;

            if (iPurchaseID > 0)
            {
                if (EShare.查存在(EEnum.Table.PURCHASE_ORDER, iPurchaseID))
                {
                    // The ordered quantity and the received total are both read before the SQL
                    // text is built, so both reflect the database at call time.
                    Decimal dPurchaseQuantity = 取採購訂單_採購數(iPurchaseID);
                    Decimal dReceiveQuantity = 算採購訂單_總接收(iPurchaseID);
                    StringBuilder tSQL = new StringBuilder();

                    tSQL.Append("UPDATE PurchaseOrder SET ");
                    // ClearQuantity becomes the received total. 算採購訂單_餘數 subtracts this figure,
                    // and 選採購訂單_沒開始接收 tests it for zero. This is the only place in the class that
                    // writes it.
                    tSQL.Append("ClearQuantity='" + dReceiveQuantity.ToString() + "', ");
                    // When the line's BILL_AFTER_INST_CLEAR state is true, the line can count as
                    // clear only once DISCREPANCY_CLEAR is also done. Otherwise the tolerance test
                    // alone decides.
                    if (EShare.查是否_依證(EEnum.Table.PURCHASE_ORDER, iPurchaseID, 0, EEnum.GetBoolean.BILL_AFTER_INST_CLEAR))
                    {
                        if (EShare.查已完成(EEnum.Table.PURCHASE_ORDER, iPurchaseID, EEnum.Done.DISCREPANCY_CLEAR))
                        {
                            // The shortfall against the ordered quantity must not exceed the
                            // tolerance share. Take 100 ordered with a tolerance of 0.05:
                            // receiving 96 leaves 4 ≤ 5, so the line is clear; receiving 94 leaves
                            // 6 > 5, so it is not. A tolerance of 0 needs full receipt.
                            // Over-receipt gives a negative shortfall, which passes for any
                            // tolerance of zero or more.
                            if ((dPurchaseQuantity - dReceiveQuantity) <= dPurchaseQuantity * cMaterialTolerance)
                            {
                                tSQL.Append("PurchaseClear='1' ");
                            }
                            else
                            {
                                tSQL.Append("PurchaseClear='0' ");
                            }
                        }
                        else
                        {
                            // Without the discrepancy step done, the line stays uncleared whatever
                            // quantity has arrived.
                            tSQL.Append("PurchaseClear='0' ");
                        }
                    }
                    else
                    {
                        // This is the same test for lines without the bill-after-clear
                        // requirement. For example, 50 ordered with a tolerance of 0.1 and 45
                        // received gives 5 ≤ 5, so the line is clear.
                        if ((dPurchaseQuantity - dReceiveQuantity) <= dPurchaseQuantity * cMaterialTolerance)
                        {
                            tSQL.Append("PurchaseClear='1' ");
                        }
                        else
                        {
                            tSQL.Append("PurchaseClear='0' ");
                        }
                    }
                    tSQL.Append("WHERE PurchaseID=" + iPurchaseID.ToString());

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show("PurchaseID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PurchaseID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion


        #region 刪採購訂單
        /// <summary>
        /// 刪採購項目(不設移除狀態防刪因為可能因為刪去重來)
        /// </summary>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 刪採購訂單(Int32 iPurchaseID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete PurchaseOrder");
            NVar.SUCCESS = false;

            // Only 0 is rejected. There is no existence, receipt or PRINTED check, so receive
            // lines pointing at this PurchaseID are left untouched by the delete.
            if (iPurchaseID != 0)
            {
                EVar.selQuery = "DELETE FROM PurchaseOrder WHERE PurchaseID=" + iPurchaseID.ToString();

                NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.ALL);
            }
            else
            {
                MessageBox.Show("PurchaseID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region 取得與算
        /// <summary>
        /// 取採購訂單證_依材料成本詳情
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <param name="iCostID">材料成本ID</param>
        /// <param name="mPurchaseCost">採購成本</param>
        /// <param name="mPurchaseFee">採購運費</param>
        /// <param name="cPurchaseCharge">採購費率</param>
        /// <param name="yPurchaseETA">採購預定到貨日</param>
        /// <returns>取證計算</returns>
		public static Int32 取採購訂單證_依材料成本詳情(Int32 iPurchaseInstID, Int32 iCostID, Decimal mPurchaseCost, Decimal mPurchaseFee, Decimal cPurchaseCharge, DateTime yPurchaseETA)
        {
            // Builds the lookup that 積採購訂單 uses to choose between insert and merge. Every value is
            // compared as a quoted literal, the same way it was written on insert.
            StringBuilder tSQL = new StringBuilder();
            tSQL.Append("SELECT PurchaseID FROM PurchaseOrder WHERE PurchaseInstID='" + iPurchaseInstID.ToString() + "' ");
            tSQL.Append("AND CostID='" + iCostID.ToString() + "' ");
            tSQL.Append("AND PurchaseCost='" + mPurchaseCost.ToString() + "' ");
            tSQL.Append("AND PurchaseFee='" + mPurchaseFee.ToString() + "' ");
            tSQL.Append("AND PurchaseCharge='" + cPurchaseCharge.ToString() + "' ");
            // The date passes through the same .Date and format as on insert, so a line created
            // with a given ETA matches only that same calendar day.
            tSQL.Append("AND PurchaseETA='" + yPurchaseETA.Date.ToString("yyy-MM-dd").ToString() + "' ");
            // -1 is passed as the value for no match. 積採購訂單 tests the result with < 0 to choose
            // the insert branch.
            return NSQL.取算整數(Convert.ToString(tSQL), ESystem.譯句子("Get Purchase Item ID"), -1);
        }

        /// <summary>
        /// 取採購訂單_採購數
        /// </summary>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <returns>採購數</returns>
		public static Decimal 取採購訂單_採購數(Int32 iPurchaseID)
        {
            // Returns the ordered quantity of one line through NSQL.取算數目. 驗採購訂單_已收清 uses it as the
            // base of its tolerance test.
            EVar.selQuery = "SELECT PurchaseQuantity FROM PurchaseOrder WHERE PurchaseID=" + iPurchaseID.ToString();

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Get Purchase Quantity"));
        }

        /// <summary>
        /// 取採購訂單指示_最早付款日
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <returns>最早付款日</returns>
		public static DateTime 取採購訂單指示_最早付款日(Int32 iPurchaseInstID)
        {
            // Takes the earliest FromTransactDate among the instalment transactions of this order.
            // The fixed date passed as the third argument is the same one the other earliest-date
            // methods in this class pass.
            EVar.selQuery = "SELECT min(FromTransactDate) FROM vInstalment_Transact WHERE PurchaseInstID=" + iPurchaseInstID.ToString();

            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Payment Date"), new DateTime(2078, 12, 31));
        }

        /// <summary>
        /// 取採購訂單指示_最早接收日
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <returns>最早接收日</returns>
		public static DateTime 取採購訂單指示_最早接收日(Int32 iPurchaseInstID)
        {
        	// Follows the order's lines to their receive lines by PurchaseID, then to the receive
        	// headers by ReceiveInstID, where ReceiveDate is stored. The result is the earliest
        	// date of any receipt that includes a line of this order.
        	EVar.selQuery = "SELECT min(ReceiveDate) FROM PurchaseOrder INNER JOIN MaterialReceive ON PurchaseOrder.PurchaseID = MaterialReceive.PurchaseID INNER JOIN MaterialReceiveInstruction ON MaterialReceive.ReceiveInstID = MaterialReceiveInstruction.ReceiveInstID WHERE PurchaseInstID=" + iPurchaseInstID.ToString();

            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Receive Date"), new DateTime(2078, 12, 31));
		}

        /// <summary>
        /// 選採購訂單
        /// </summary>
        /// <returns>數據集</returns>
		public static DataSet 選採購訂單()
		{
			   // Lists every line in the view with no header filter, ordered by PurchaseID.
			   EVar.selQuery = "SELECT PurchaseID, PurchaseNo, MaterialTolerance FROM vPurchaseOrder_Cost_Warehouse ORDER BY PurchaseID";
			   return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Purchase Item"));
		}

        /// <summary>
        /// 選採購訂單指示證
        /// </summary>
        /// <returns>數據集</returns>
		public static DataSet 選採購訂單指示證()
        {
            EVar.selQuery = "SELECT PurchaseInstID FROM PurchaseOrderInstruction ORDER BY PurchaseInstID";

            return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Purchase Order ID"));
        }

		/// <summary>
        /// 選採購訂單_沒開始接收
		/// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <returns>數據集</returns>
		public static DataSet 選採購訂單_沒開始接收(Int32 iPurchaseInstID)
		{
			// ClearQuantity is written only by 驗採購訂單_已收清, so a line whose goods have arrived still
			// counts here as not received until that method has run for it. PurchaseID > 0 keeps
			// non-positive IDs out.
			EVar.selQuery = "SELECT PurchaseID FROM PurchaseOrder WHERE PurchaseID >0 AND ClearQuantity=0 AND PurchaseInstID=" + iPurchaseInstID.ToString();

            return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Purchase Order not yet Receive"));
		}


        /// <summary>
        /// 選採購訂單_沒收清
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <returns>數據集</returns>
		public static DataSet 選採購訂單_沒收清(Int32 iPurchaseInstID)
        {
            // PurchaseClear=0 selects lines that 驗採購訂單_已收清 has not marked clear. The balance,
            // tolerance and intangible flag come from the view for use by the caller.
            EVar.selQuery = "SELECT PurchaseID, MaterialID, MaterialNameNo, PurchaseBalance, MaterialTolerance, IntangibleItem FROM vPurchaseOrder_Cost_Warehouse WHERE PurchaseID >0 AND PurchaseClear=0 AND PurchaseInstID=" + iPurchaseInstID.ToString();

            return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select unclear Purchase Item"));
        }

        /// <summary>
        /// 讀採購訂單指示
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
		public static void 讀採購訂單指示(Int32 iPurchaseInstID)
        {
            // Every output field is reset before the query, so a failed read leaves known
            // defaults: most IDs 0, ship and payment -1, today's date, zero amounts, empty texts
            // and false flags.
            EVar.piSupplierID = 0;
            EVar.piPurchasePerID = 0;
            EVar.piShipID = -1;
            EVar.piPaymentID = -1;
            EVar.pyPurchaseDate = DateTime.Today;
            EVar.pmPurchaseSurcharge = 0;
            EVar.pcPurchaseDiscount = 0;
            EVar.pmPurchaseInstAmount = 0;
            EVar.pmPurchaseInstDeposit = 0;

            EVar.psPurchaseAttention = "";

            EVar.piShipOrgID = 0;
            EVar.piShipPerID = 0;
            EVar.psShipAttention = "";
            EVar.psShipTo = "";
            EVar.ptShipAddress = "";

            EVar.piBillOrgID = 0;
            EVar.piBillPerID = 0;
            EVar.psBillAttention = "";
            EVar.psBillTo = "";
            EVar.ptBillAddress = "";

            EVar.ptPurchaseRemark = "";
            EVar.pbBillAfterInstClear = false;
            EVar.pbPurchaseInstPrint = false;
            EVar.pbPurchaseInstClear = false;

            // DATA_READ is cleared first and set only at the end of a successful copy. Callers
            // test it to tell a header that was read apart from the defaults.
            NVar.DATA_READ = false;

            // The PurchaseInstID > 0 condition means an ID of 0 or below returns no row, leaving
            // the defaults in place.
            EVar.selQuery = "SELECT SupplierID, PurchasePerID, ShipID, PaymentID, PurchaseDate, PurchaseSurcharge, PurchaseDiscount, PurchaseInstAmount, PurchaseInstDeposit, PurchaseAttention, ShipOrgID, ShipPerID, ShipAttention, ShipTo, ShipAddress, BillOrgID, BillPerID, BillAttention, BillTo, BillAddress, PurchaseRemark, BillAfterInstClear, PurchaseInstPrint, PurchaseInstClear FROM PurchaseOrderInstruction WHERE PurchaseInstID >0 AND PurchaseInstID=" + iPurchaseInstID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Purchase Order"));
            // Fields are copied only when NVar.SUCCESS is true after NSQL.讀數據行. Otherwise the
            // defaults set above remain.
            if (NVar.SUCCESS == true)
            {
                // Each column must hold a value. Convert.ToInt32, ToDecimal, ToDateTime and
                // ToBoolean throw on DBNull, while Convert.ToString turns it into an empty string.
                EVar.piSupplierID = Convert.ToInt32(drData["SupplierID"]);
                EVar.piPurchasePerID = Convert.ToInt32(drData["PurchasePerID"]);
                EVar.piShipID = Convert.ToInt32(drData["ShipID"]);
                EVar.piPaymentID = Convert.ToInt32(drData["PaymentID"]);
                EVar.pyPurchaseDate = Convert.ToDateTime(drData["PurchaseDate"]);
                EVar.pmPurchaseSurcharge = Convert.ToDecimal(drData["PurchaseSurcharge"]);
                EVar.pcPurchaseDiscount = Convert.ToDecimal(drData["PurchaseDiscount"]);
                EVar.pmPurchaseInstAmount = Convert.ToDecimal(drData["PurchaseInstAmount"]);
                EVar.pmPurchaseInstDeposit = Convert.ToDecimal(drData["PurchaseInstDeposit"]);

                EVar.psPurchaseAttention = Convert.ToString(drData["PurchaseAttention"]);

                EVar.piShipOrgID = Convert.ToInt32(drData["ShipOrgID"]);
                EVar.piShipPerID = Convert.ToInt32(drData["ShipPerID"]);
                EVar.psShipAttention = Convert.ToString(drData["ShipAttention"]);
                EVar.psShipTo = Convert.ToString(drData["ShipTo"]);
                EVar.ptShipAddress = Convert.ToString(drData["ShipAddress"]);

                EVar.piBillOrgID = Convert.ToInt32(drData["BillOrgID"]);
                EVar.piBillPerID = Convert.ToInt32(drData["BillPerID"]);
                EVar.psBillAttention = Convert.ToString(drData["BillAttention"]);
                EVar.psBillTo = Convert.ToString(drData["BillTo"]);
                EVar.ptBillAddress = Convert.ToString(drData["BillAddress"]);

                EVar.ptPurchaseRemark = Convert.ToString(drData["PurchaseRemark"]);
                EVar.pbBillAfterInstClear = Convert.ToBoolean(drData["BillAfterInstClear"]);
                EVar.pbPurchaseInstPrint = Convert.ToBoolean(drData["PurchaseInstPrint"]);
                EVar.pbPurchaseInstClear = Convert.ToBoolean(drData["PurchaseInstClear"]);

                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// 讀採購訂單
        /// </summary>
        /// <param name="iPurchaseID">採購訂單ID</param>
		public static void 讀採購訂單(Int32 iPurchaseID)
        {
            // Resets the line fields. EVar.piPurchaseInstID is shared with 新採購訂單指示, so reading a
            // line replaces any header ID a previous create left there.
            EVar.piPurchaseInstID = 0;
            EVar.piCostID = 0;
            EVar.pdPurchaseQuantity = 0;
            EVar.pmPurchaseCost = 0;
            EVar.pmPurchaseFee = 0;
            EVar.pcPurchaseCharge = 0;
            EVar.pyPurchaseETA = DateTime.Today;
            EVar.pdClearQuantity = 0;
            EVar.ptPurchaseNote = "";
            EVar.pbPurchaseClear = false;

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT PurchaseInstID, CostID, PurchaseQuantity, PurchaseCost, PurchaseFee, PurchaseCharge, PurchaseETA, ClearQuantity, PurchaseNote, PurchaseClear FROM PurchaseOrder WHERE PurchaseID >0 AND PurchaseID=" + iPurchaseID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Purchase Item"));
            // As with the header reader, the line's fields are copied only when NVar.SUCCESS is
            // true after the read; otherwise the defaults above remain and DATA_READ stays false.
            if (NVar.SUCCESS == true)
            {
                EVar.piPurchaseInstID = Convert.ToInt32(drData["PurchaseInstID"]);
                EVar.piCostID = Convert.ToInt32(drData["CostID"]);
                EVar.pdPurchaseQuantity = Convert.ToDecimal(drData["PurchaseQuantity"]);
                EVar.pmPurchaseCost = Convert.ToDecimal(drData["PurchaseCost"]);
                EVar.pmPurchaseFee = Convert.ToDecimal(drData["PurchaseFee"]);
                EVar.pcPurchaseCharge = Convert.ToDecimal(drData["PurchaseCharge"]);
                EVar.pyPurchaseETA = Convert.ToDateTime(drData["PurchaseETA"]);
                EVar.pdClearQuantity = Convert.ToDecimal(drData["ClearQuantity"]);
                EVar.ptPurchaseNote = Convert.ToString(drData["PurchaseNote"]);
                EVar.pbPurchaseClear = Convert.ToBoolean(drData["PurchaseClear"]);

                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// 算採購訂單指示_稅後小計
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <returns>採購訂單指示稅後小計</returns>
		public static Decimal 算採購訂單指示_稅後小計(Int32 iPurchaseInstID)
        {
            // Sums PurchaseTaxedSum over the view's rows for one header. How each row's taxed sum
            // is formed is defined in the view.
            EVar.selQuery = "SELECT sum(PurchaseTaxedSum) AS TotalPurchaseTaxedSum FROM vPurchaseOrder_Cost_Warehouse WHERE PurchaseInstID=" + iPurchaseInstID.ToString();

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Purchase Order Taxed Total"));
        }

        /// <summary>
        /// 算採購訂單_總接收
        /// </summary>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <returns>採購訂單總接收量</returns>
		public static Decimal 算採購訂單_總接收(Int32 iPurchaseID)
        {
            // Only receipts with DiscrepancyInstID=0 count toward the received total. Receipts
            // that carry a discrepancy ID are the ones 查材料接收_含接收差異 counts instead.
            EVar.selQuery = "SELECT sum(ReceiveQuantity) FROM MaterialReceive WHERE DiscrepancyInstID=0 AND PurchaseID=" + iPurchaseID.ToString();

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Purchase Order's Total Receive Quantity"));
        }

        /// <summary>
        /// 算採購訂單指示稅後總額
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <returns>採購訂單指示稅後總額</returns>
		public static Decimal 算採購訂單指示稅後總額(Int32 iPurchaseInstID)
        {
            // PurchaseSurcharge is a header value, so every row of one header carries the same
            // figure and avg yields it once, while sum adds every line's discounted amount. Three
            // lines of 100, 50 and 25 with a surcharge of 10 give 175 + 10 = 185; summing the
            // surcharge instead would give 205.
            EVar.selQuery = "SELECT sum(PurchaseDiscountSum) + avg(PurchaseSurcharge) AS PurchaseGrandTotal FROM vPurchaseOrder_Cost_Warehouse WHERE PurchaseInstID=" + iPurchaseInstID.ToString();

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Purchase Order Grand Total"));
        }

        /// <summary>
        /// 算採購訂單_餘數
        /// </summary>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <returns>採購訂單餘數</returns>
		public static Decimal 算採購訂單_餘數(Int32 iPurchaseID)
        {
            // The balance is the ordered quantity minus the cleared quantity: 100 ordered with
            // ClearQuantity 60 leaves 40. ClearQuantity changes only in 驗採購訂單_已收清, so receipts
            // added since it last ran are not yet subtracted. 增材料接收 and 改材料接收 cap quantities with
            // this value.
            EVar.selQuery = "SELECT PurchaseQuantity - ClearQuantity AS PurchaseBalance FROM PurchaseOrder WHERE PurchaseID=" + iPurchaseID.ToString();

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Purchase Balance"));
        }
        #endregion

        #region 查
        /// <summary>
        /// 查期間有採購附加費(採購按"新購"使用本條法子直接查可能亂章)
        /// </summary>
        /// <param name="ORGANIZATION_ID">機構名</param>
        /// <param name="yPurchaseDateFrom">採購其訂單自期</param>
        /// <param name="yPurchaseDateTill">採購其訂單至期</param>
        /// <returns>存在有無</returns>
		public static Boolean 查期間有採購附加費(Int32 ORGANIZATION_ID, DateTime yPurchaseDateFrom, DateTime yPurchaseDateTill)
        {
            // As in every 查有無 call in this class, the text starts at the column name and the rest
            // of the statement is left to NSQL.查有無. BETWEEN includes both end dates, and any
            // non-zero surcharge, positive or negative, counts.
            EVar.selQuery = " PurchaseSurcharge FROM PurchaseOrderInstruction WHERE PurchaseSurcharge <> 0 AND OrganizationID=" + ORGANIZATION_ID.ToString() + " " +
                            "AND PurchaseDate BETWEEN '" + yPurchaseDateFrom.Date.ToString("yyy-MM-dd") + "' AND '" + yPurchaseDateTill.Date.ToString("yyy-MM-dd") + "'";

            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Verify Purchase Surcharge by period"));
        }

        /// <summary>
        /// 查採購訂單_重複
        /// </summary>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <param name="iCostID">材料成本ID</param>
        /// <param name="mPurchaseCost">採購成本</param>
        /// <param name="mPurchaseFee">採購運費</param>
        /// <param name="cPurchaseCharge">採購費率</param>
        /// <param name="yPurchaseETA">採購預定到貨日</param>
        /// <returns>採購訂單存在與否</returns>
		public static Boolean 查採購訂單_重複(Int32 iPurchaseID, Int32 iPurchaseInstID, Int32 iCostID, Decimal mPurchaseCost, Decimal mPurchaseFee, Decimal cPurchaseCharge, DateTime yPurchaseETA)
        {
            // The given PurchaseID is excluded so that a line being edited does not match itself.
            // Any other line on the same header with the same cost ID, cost, fee, charge and ETA
            // date makes the result true; this is the same combination 積採購訂單 merges on.
            StringBuilder tSQL = new StringBuilder();
            tSQL.Append(" CostID FROM PurchaseOrder WHERE PurchaseID<>" + iPurchaseID.ToString());
            tSQL.Append(" AND PurchaseInstID=" + iPurchaseInstID.ToString());
            tSQL.Append(" AND CostID=" + iCostID.ToString());
            tSQL.Append(" AND PurchaseCost=" + mPurchaseCost.ToString());
            tSQL.Append(" AND PurchaseFee=" + mPurchaseFee.ToString());
            tSQL.Append(" AND PurchaseCharge=" + cPurchaseCharge.ToString());
            tSQL.Append(" AND PurchaseETA='" + yPurchaseETA.Date.ToString("yyy-MM-dd").ToString() + "'");
            
            return NSQL.查有無(Convert.ToString(tSQL), ESystem.譯句子("Verify Purchase Item Duplicated"));
		}
        #endregion
        #endregion

        #region 採購接收指示
        #region 新採購接收
        /// <summary>
        /// 新採購接收
        /// </summary>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="sReceiveNo">收貨單號</param>
        /// <param name="yReceiveDate">收貨日期</param>
        /// <param name="tReceiveRemark">收貨備註</param>
        /// <param name="bInstDiscrepancy">允許收貨差異</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 新材料接收指示(Int32 iSupplierID, Int32 EMPLOYEE_ID, Int32 ORGANIZATION_ID, string sReceiveNo, DateTime yReceiveDate, string tReceiveRemark, Boolean bInstDiscrepancy, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // Same start as the order header: set the title, reset the ID to -1, and clear EXIST
            // and SUCCESS.
            EVar.sPopTitle = ESystem.譯句子("New Material Receive");
            EVar.piReceiveInstID = -1;
            NVar.EXIST = false;
            NVar.SUCCESS = false;

            if ((iSupplierID > 0) && (!String.IsNullOrWhiteSpace(sReceiveNo)))
            {
            	// Unlike the order header lookup, the supplier ID is passed along with the number.
            	EVar.piReceiveInstID = EShare.取證(EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION, sReceiveNo, "", iSupplierID);
                if (EVar.piReceiveInstID < 0)
                {
                    EVar.piReceiveInstID = EShare.取下證(EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION);
                    StringBuilder tSQL = new StringBuilder();

                    // Eight columns and eight values follow. InstBillDone is not set here;
                    // 驗材料接收指示_已帳單 writes it later.
                    tSQL.Append("INSERT INTO MaterialReceiveInstruction (ReceiveInstID, SupplierID, EmployeeID, OrganizationID, ReceiveNo, ReceiveDate, ReceiveRemark, InstDiscrepancy) VALUES ");

                    tSQL.Append("('" + EVar.piReceiveInstID.ToString() + "', ");
                    tSQL.Append("'" + iSupplierID.ToString() + "', ");
                    tSQL.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    tSQL.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + sReceiveNo.Replace("'", "''").Trim() + "', ");
                    tSQL.Append("'" + yReceiveDate.Date.ToString("yyy-MM-dd") + "', ");
                    tSQL.Append(NVar.SQL_N + tReceiveRemark.Replace("'", "''").Trim() + "', ");
                    tSQL.Append("'" + NConvert.翻是否為一零(bInstDiscrepancy) + "') ");

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    // Same duplicate handling as the order header: NUMBER or ALL sets NVar.EXIST
                    // silently, and the existing ID is left in EVar.piReceiveInstID.
                    if (ePopMessage == NEnum.POP.NUMBER || ePopMessage == NEnum.POP.ALL)
                    {
                        NVar.EXIST = true;
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Supplier DO No") + " '" + sReceiveNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Supplier DO No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 更材料接收
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="sReceiveNo">收貨單號</param>
        /// <param name="yReceiveDate">收貨日期</param>
        /// <param name="tReceiveRemark">收貨備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
        public static void 更材料接收指示(Int32 iReceiveInstID, Int32 iSupplierID, Int32 EMPLOYEE_ID, string sReceiveNo, DateTime yReceiveDate, string tReceiveRemark, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Material Receive");
            NVar.SUCCESS = false;

            // The ID, supplier and number must all be valid. Every failure shows the blank-number
            // message.
            if ((iReceiveInstID > 0) && (iSupplierID > 0) && (!String.IsNullOrWhiteSpace(sReceiveNo)))
            {
                if (EShare.查存在(EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION, iReceiveInstID))
                {
                    // If this check returns true for the header's ID, number and supplier, it is
                    // treated as a clash with another delivery order and the update stops.
                    if (!EShare.查存在(EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION, iReceiveInstID, sReceiveNo, "", iSupplierID))
                    {
                        StringBuilder tSQL = new StringBuilder();
                        // SupplierID is used only in the clash check and is not written.
                        // OrganizationID and InstDiscrepancy also keep the values written at
                        // creation.
                        tSQL.Append("UPDATE MaterialReceiveInstruction SET ");

                        tSQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                        tSQL.Append("ReceiveNo= " + NVar.SQL_N + sReceiveNo.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("ReceiveDate='" + yReceiveDate.Date.ToString("yyy-MM-dd") + "', ");
                        tSQL.Append("ReceiveRemark= " + NVar.SQL_N + tReceiveRemark.Replace("'", "''").Trim() + "' ");

                        tSQL.Append("WHERE ReceiveInstID=" + iReceiveInstID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Supplier DO No") + " '" + sReceiveNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("ReceiveInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Supplier DO No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 驗材料接收指示_已帳單
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
        public static void 驗材料接收指示_已帳單(Int32 iReceiveInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Material Receive Billed");
            NVar.SUCCESS = false;

            if (iReceiveInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION, iReceiveInstID))
                {
                    StringBuilder tSQL = new StringBuilder();
                    tSQL.Append("UPDATE MaterialReceiveInstruction SET ");
                    // InstBillDone is recomputed from EShare.查已完成 with INST_BILL at call time
                    // rather than taken from a parameter. It therefore reflects whatever bill
                    // lines exist when this runs.
                    tSQL.Append("InstBillDone='" + NConvert.翻是否為一零(EShare.查已完成(EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION, iReceiveInstID, EEnum.Done.INST_BILL)) + "' ");
                    tSQL.Append("WHERE ReceiveInstID=" + iReceiveInstID.ToString());

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show("ReceiveInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("ReceiveInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 除材料接收指示
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 除材料接收指示(Int32 iReceiveInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove Material Receive");
            NVar.SUCCESS = false;

            // != 0 lets negative IDs through to the content check.
            if (iReceiveInstID != 0)
            {
                // Only the content check guards this delete; the header's billing state is not
                // tested.
                if (!EShare.查有內容(EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION, iReceiveInstID))
                {
                    EVar.selQuery = "DELETE FROM MaterialReceiveInstruction WHERE ReceiveInstID=" + iReceiveInstID.ToString();

                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Supplier Delivery Order") + " has content. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("ReceiveInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region 訂立接收項目
        /// <summary>
        /// 訂立接收項目
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <param name="dReceiveQuantity">收貨撿點量</param>
        /// <param name="tReceiveNote">接收備註</param>
        /// <param name="bShipToStock">直接入庫</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 增材料接收(Int32 iReceiveInstID, Int32 iPurchaseID, Decimal dReceiveQuantity, string tReceiveNote, Boolean bShipToStock, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // EVar.piReceiveID starts at -1. It ends with the new line's ID or, when the pair
            // already exists, with that existing line's ID.
            EVar.sPopTitle = ESystem.譯句子("Add Receive Item");
            EVar.piReceiveID = -1;
            NVar.SUCCESS = false;

            if ((iReceiveInstID > 0) && (iPurchaseID > 0) && (dReceiveQuantity > 0))
            {
                // The receipt must fit within the line's balance: with 100 ordered and
                // ClearQuantity 60, up to 40 is accepted and 41 is refused. The balance only moves
                // when 驗採購訂單_已收清 runs, so two receipts recorded before that are each checked
                // against the same balance.
                if (dReceiveQuantity <= 算採購訂單_餘數(iPurchaseID))
                {
                    StringBuilder tSQL = new StringBuilder();
                                		
                    // There is one receive line per pair of receive header and purchase line. An
                    // existing pair is refused with "existed" rather than merged the way 積採購訂單
                    // merges.
                    EVar.piReceiveID = EShare.取證(EEnum.Table.MATERIAL_RECEIVE, "", "", iReceiveInstID, iPurchaseID);
                    if (EVar.piReceiveID < 0)
                    {
                                EVar.piReceiveID = EShare.取下證(EEnum.Table.MATERIAL_RECEIVE);
                                // Seven columns and seven values. DiscrepancyClear is written as
                                // '1' for every new line, and BillDone is not in the list.
                                tSQL.Append("INSERT INTO MaterialReceive (ReceiveID, ReceiveInstID,  PurchaseID,  ReceiveQuantity,  ReceiveNote,  ShipToStock, DiscrepancyClear) VALUES ");

                                tSQL.Append("('" + EVar.piReceiveID.ToString() + "', ");
                                tSQL.Append("'" + iReceiveInstID.ToString() + "', ");
                                tSQL.Append("'" + iPurchaseID.ToString() + "', ");
                                tSQL.Append("'" + dReceiveQuantity.ToString() + "', ");
                                tSQL.Append(NVar.SQL_N + tReceiveNote.Replace("'", "''").Trim() + "', ");
                                tSQL.Append("'" + NConvert.翻是否為一零(bShipToStock) + "', ");
                                tSQL.Append("'1') ");

                                NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                                MessageBox.Show(ESystem.譯整段句子("Receive Item") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Receive Quantity") + " more than " + ESystem.譯整段句子("Purchase Order") + " Balance.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Receive Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 改材料接收
        /// </summary>
        /// <param name="iReceiveID">收貨單ID</param>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <param name="dReceiveQuantity">收貨撿點量</param>
        /// <param name="tReceiveNote">接收備註</param>
        /// <param name="bShipToStock">直接入庫</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 改材料接收(Int32 iReceiveID, Int32 iPurchaseID, Decimal dReceiveQuantity, string tReceiveNote, Boolean bShipToStock, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct MaterialReceive");
            NVar.SUCCESS = false;

            // The purchase line ID is not tested here; it is only used to get the balance.
            if ((iReceiveID > 0) && (dReceiveQuantity > 0))
            {
                if (EShare.查存在(EEnum.Table.MATERIAL_RECEIVE, iReceiveID))
                {
                    // Loads the stored line into EVar, whose pdReceiveQuantity and pbBillDone
                    // drive the two checks below. This also overwrites EVar.piPurchaseID and
                    // EVar.pbShipToStock.
                    讀材料接收(iReceiveID);
                    // A line that is already on a supplier bill cannot be changed.
                    if (!EVar.pbBillDone)
                    {
                        // Only the increase over the stored quantity has to fit the balance: a
                        // stored 30 with a balance of 10 allows up to 40. A reduction gives a
                        // negative difference, which passes whenever the balance is zero or more.
                        // The balance is that of the iPurchaseID passed in, not of the PurchaseID
                        // read above.
                        if ((dReceiveQuantity - EVar.pdReceiveQuantity) <= 算採購訂單_餘數(iPurchaseID))
                        {
                            StringBuilder tSQL = new StringBuilder();
                            tSQL.Append("UPDATE MaterialReceive SET ");

                            // PurchaseID is not in the SET list, so the line stays attached to its
                            // purchase line.
                            tSQL.Append("ReceiveQuantity='" + dReceiveQuantity.ToString() + "', ");
                            tSQL.Append("ReceiveNote= " + NVar.SQL_N + tReceiveNote.Replace("'", "''").Trim() + "', ");
                            tSQL.Append("ShipToStock='" + NConvert.翻是否為一零(bShipToStock) + "' ");

                            tSQL.Append("WHERE ReceiveID=" + iReceiveID.ToString());

                            NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                        }
                        else
                        {
                            MessageBox.Show(ESystem.譯整段句子("Receive Quantity") + " increment more than " + ESystem.譯整段句子("Purchase Order") + " Balance.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                        }
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Receive Item") + " had billed. " + ESystem.譯整段句子("Correct") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("ReceiveID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Receive Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 刪材料接收
        /// </summary>
        /// <param name="iReceiveID">收貨單ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 刪材料接收(Int32 iReceiveID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete MaterialReceive");
            NVar.SUCCESS = false;

            // Only 0 is rejected. Neither the billed state nor linked Warehouse rows are checked
            // before the delete.
            if (iReceiveID != 0)
            {
                EVar.selQuery = "DELETE FROM MaterialReceive WHERE ReceiveID=" + iReceiveID.ToString();

                NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.ALL);
            }
            else
            {
                MessageBox.Show("ReceiveID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region 取得與算
        /// <summary>
        /// 取材料接收指示_最早直接入庫日
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <returns>最早直接入庫日</returns>
		public static DateTime 取材料接收指示_最早直接入庫日(Int32 iReceiveInstID)
        {
            // Only receive lines flagged ShipToStock=1 are joined to Warehouse through ReceiveID.
            // Those Warehouse rows are the kind 維材料倉庫_依直接入庫 creates with a receive ID.
            EVar.selQuery = "SELECT min(WarehouseDate) FROM MaterialReceive INNER JOIN Warehouse ON MaterialReceive.ReceiveID = Warehouse.ReceiveID WHERE ShipToStock=1 AND ReceiveInstID=" + iReceiveInstID.ToString();

            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Ship-To-Stock Date"), new DateTime(2078, 12, 31));
        }

        /// <summary>
        /// 取材料接收指示_最早帳單日
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <returns>最早帳單日</returns>
		public static DateTime 取材料接收指示_最早帳單日(Int32 iReceiveInstID)
        {
            // Receive lines join to bill lines by ReceiveID and then to bill headers by
            // BillInstID, where BillDate is stored.
            EVar.selQuery = "SELECT min(BillDate) FROM MaterialReceive INNER JOIN SupplierBill ON MaterialReceive.ReceiveID = SupplierBill.ReceiveID INNER JOIN SupplierBillInstruction ON SupplierBill.BillInstID = SupplierBillInstruction.BillInstID WHERE ReceiveInstID=" + iReceiveInstID.ToString();

            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Billing Date"), new DateTime(2078, 12, 31));
        }

        /// <summary>
        /// 選材料接收_非差異未帳單
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
        /// <returns>數據集</returns>
		public static DataSet 選材料接收_非差異未帳單(Int32 iReceiveInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // Picks lines that are neither billed nor carrying a discrepancy ID. DISTINCT
            // collapses repeated rows the view returns for the same values.
            EVar.selQuery = "SELECT DISTINCT ReceiveID, PurchaseInstID, PurchaseID, MaterialID, ReceiveQuantity, MaterialTolerance, ShipToStock FROM vMaterialReceive_Value WHERE ReceiveID >0 AND BillDone=0 AND DiscrepancyInstID=0 AND ReceiveInstID=" + iReceiveInstID.ToString();

            return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Supplier DO not Billed"));
        }

        /// <summary>
        /// 讀材料接收指示
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        public static void 讀材料接收指示(Int32 iReceiveInstID)
        {
            // Same reset-then-read pattern as the other readers; EVar.piSupplierID is shared with
            // the order, bill and buy header readers.
            EVar.piSupplierID = 0;
            EVar.psReceiveNo = "";
            EVar.pyReceiveDate = DateTime.Today;
            EVar.ptReceiveRemark = "";
            EVar.pbInstBillDone = false;

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT SupplierID, ReceiveNo, ReceiveDate, ReceiveRemark, InstBillDone FROM MaterialReceiveInstruction WHERE ReceiveInstID >0 AND ReceiveInstID=" + iReceiveInstID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Supplier DO"));
            if (NVar.SUCCESS == true)
            {
                EVar.piSupplierID = Convert.ToInt32(drData["SupplierID"]);
                EVar.psReceiveNo = Convert.ToString(drData["ReceiveNo"]);
                EVar.pyReceiveDate = Convert.ToDateTime(drData["ReceiveDate"]);
                EVar.ptReceiveRemark = Convert.ToString(drData["ReceiveRemark"]);
                EVar.pbInstBillDone = Convert.ToBoolean(drData["InstBillDone"]);

                NVar.DATA_READ = true;
            }
        }


        /// <summary>
        /// 讀材料接收
        /// </summary>
        /// <param name="iReceiveID">收貨單ID</param>
        public static void 讀材料接收(Int32 iReceiveID)
        {
            // Resets only the five fields this read fills. EVar.piPurchaseID and
            // EVar.pbShipToStock are shared with the purchase line and buy code, so a read here
            // replaces them.
            EVar.piPurchaseID = 0;
            EVar.pdReceiveQuantity = 0;
            EVar.pbShipToStock = false;
            EVar.pbDiscrepancyClear = false;
            EVar.pbBillDone = false;

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT PurchaseID, ReceiveQuantity, ShipToStock, DiscrepancyClear, BillDone FROM MaterialReceive WHERE ReceiveID=" + iReceiveID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Receive item"));
            if (NVar.SUCCESS == true)
            {
                EVar.piPurchaseID = Convert.ToInt32(drData["PurchaseID"]);
                EVar.pdReceiveQuantity = Convert.ToDecimal(drData["ReceiveQuantity"]);
                EVar.pbShipToStock = Convert.ToBoolean(drData["ShipToStock"]);
                EVar.pbDiscrepancyClear = Convert.ToBoolean(drData["DiscrepancyClear"]);
                EVar.pbBillDone = Convert.ToBoolean(drData["BillDone"]);

                NVar.DATA_READ = true;
            }
        }
        #endregion

        #region 驗
        /// <summary>
        /// 驗材料接收指示_已帳單_依採購訂單指示
        /// </summary>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        public static void 驗材料接收指示_已帳單_依採購訂單指示(Int32 iPurchaseInstID)
        {
            // Receive headers are rechecked as a set because one header may hold lines from
            // several orders. DISTINCT makes each header appear once.
            EVar.selQuery = "SELECT DISTINCT ReceiveInstID FROM vMaterialReceive_Value WHERE PurchaseInstID=" + iPurchaseInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Receive Instruction ID"), 0, 0);

            // An exception anywhere in the loop shows its message and ends the loop, so headers
            // after the failing one keep their old flag.
            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    驗材料接收指示_已帳單(Convert.ToInt32(drData["ReceiveInstID"]));
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Verify Supplier DO had Billed"));
            }
        }


        /// <summary>
        /// 驗材料接收指示_已帳單_依供應商帳單指示
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        public static void 驗材料接收指示_已帳單_依供應商帳單指示(Int32 iBillInstID)
        {
            // The same pass as above, but it selects headers through the lines of one supplier
            // bill header.
            EVar.selQuery = "SELECT DISTINCT ReceiveInstID FROM vMaterialReceive_Value WHERE BillInstID=" + iBillInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Verify Supplier DO had Billed"), 0, 0);

            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    驗材料接收指示_已帳單(Convert.ToInt32(drData["ReceiveInstID"]));
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Verify Supplier DO had Billed"));
            }
        }
        #endregion

        #region 查
        /// <summary>
        /// 查採購訂單在材料接收
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="iPurchaseID">採購訂單ID</param>
        /// <returns>存在與否</returns>
        public static Boolean 查採購訂單在材料接收(Int32 iReceiveInstID, Int32 iPurchaseID)
        {
        	// True when the pair exists, which is the same pair 增材料接收 refuses to add twice.
        	EVar.selQuery = " ReceiveID FROM MaterialReceive WHERE ReceiveInstID=" + iReceiveInstID.ToString() + " AND PurchaseID=" + iPurchaseID.ToString();

            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Purchase Item in Supplier DO"));
        }

        /// <summary>
        /// 查材料接收指示_有採購訂單指示
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="iPurchaseInstID">採購訂單指示ID</param>
        /// <returns>存在與否</returns>
        public static Boolean 查材料接收指示_有採購訂單指示(Int32 iReceiveInstID, Int32 iPurchaseInstID)
        {
            // Checks through the view whether any line of the receive header belongs to the given
            // purchase order, as opposed to one particular purchase line.
            EVar.selQuery = " PurchaseID FROM vMaterialReceive_PurchaseOrder WHERE ReceiveInstID=" + iReceiveInstID.ToString() + " AND PurchaseInstID=" + iPurchaseInstID.ToString();

            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Purchase Order in Supplier DO"));
        }

        /// <summary>
        /// 查材料接收指示_全有庫存
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="iWarehouseOrgID">倉庫機構ID</param>
        /// <returns>材料接收指示存在與否</returns>
        public static Boolean 查材料接收指示_全有庫存(Int32 iReceiveInstID, Int32 iWarehouseOrgID)
        {
        	// The query finds tangible lines (IntangibleItem=0) of this receive header whose stock
        	// in the given organization is below the received quantity, and the method returns the
        	// negation. Receiving 10 with 8 in stock finds a row and gives false. A header with no
        	// such line, including an empty one, gives true. false is passed as the third argument
        	// to NSQL.查有無.
        	EVar.selQuery = " ReceiveInstID FROM vMaterialReceive_Warehouse WHERE IntangibleItem=0 AND MaterialStock < ReceiveQuantity AND ReceiveInstID=" + iReceiveInstID.ToString() + " AND OrganizationID=" + iWarehouseOrgID.ToString();

            return !NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Supplier DO all have stock"), false);
        }

        /// <summary>
        /// 查材料接收指示_含接收差異
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <returns>材料接收指示存在與否</returns>
		public static Boolean 查材料接收指示_含接收差異(Int32 iReceiveInstID)
		{
            // Counts receive lines that carry a discrepancy ID; any count above zero gives true,
            // and 0 is passed as the value for no result.
            EVar.selQuery = "SELECT count(ReceiveID) FROM MaterialReceive WHERE DiscrepancyInstID >0 AND ReceiveInstID=" + iReceiveInstID.ToString();
		    if (NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Check Supplier DO contain Discrepancy"), 0) > 0)
		    {
		        return true;
		    }
		    else
		    {
		        return false;
		    }
		}

        /// <summary>
        /// 查材料接收_含接收差異
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="iPurchaseID">採購ID</param>
        /// <returns>材料接收存在與否</returns>
		public static Boolean 查材料接收_含接收差異(Int32 iReceiveInstID, Int32 iPurchaseID)
		{
		    // The same count, limited to one purchase line on the header.
		    EVar.selQuery = "SELECT count(ReceiveID) FROM MaterialReceive WHERE DiscrepancyInstID >0 AND ReceiveInstID=" + iReceiveInstID.ToString() + " AND PurchaseID=" + iPurchaseID.ToString();
            if (NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Check Receive Item contain Discrepancy"), 0) > 0)
            {
                return true;
            }
            else
            {
                return false;
            }
		}
        #endregion

        #endregion

        #region 供應商請款

        #region 供應商應付帳款帳單
        #region 新供應商帳單指示
        /// <summary>
        /// 新供應商帳單指示
        /// </summary>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="iPaymentID">付款方式ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="sBillNo">供應商帳單編號</param>
        /// <param name="yBillDate">供應商帳單日期</param>
        /// <param name="yPaymentDate">付款日期</param>
        /// <param name="tBillRemark">帳單備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 新供應商帳單指示(Int32 iSupplierID, Int32 iPaymentID, Int32 EMPLOYEE_ID, Int32 ORGANIZATION_ID, string sBillNo, DateTime yBillDate, DateTime yPaymentDate, string tBillRemark, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("New Supplier Bill");
            EVar.piBillInstID = -1;
            NVar.EXIST = false;
            NVar.SUCCESS = false;

            if ((iSupplierID > 0) && (!String.IsNullOrWhiteSpace(sBillNo)))
            {
            	// The supplier ID and a trailing 0 are passed to the lookup along with the bill
            	// number.
            	EVar.piBillInstID = EShare.取證(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, sBillNo, "", iSupplierID, 0);
                if (EVar.piBillInstID < 0)
                {
                    EVar.piBillInstID = EShare.取下證(EEnum.Table.SUPPLIER_BILL_INSTRUCTION);
                    StringBuilder tSQL = new StringBuilder();
                    // Ten columns and ten values. DebitInstPrint is written as the literal '1' for
                    // every new bill header, and the amount, paid and payment-done columns are not
                    // set here.
                    tSQL.Append("INSERT INTO SupplierBillInstruction (BillInstID, SupplierID, PaymentID, EmployeeID, OrganizationID, BillNo, BillDate, PaymentDate, BillRemark, DebitInstPrint) VALUES ");

                    tSQL.Append("('" + EVar.piBillInstID.ToString() + "', ");
                    tSQL.Append("'" + iSupplierID.ToString() + "', ");
                    tSQL.Append("'" + iPaymentID.ToString() + "', ");
                    tSQL.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    tSQL.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + sBillNo.Replace("'", "''").Trim() + "', ");
                    tSQL.Append("'" + yBillDate.Date.ToString("yyy-MM-dd") + "', ");
                    tSQL.Append("'" + yPaymentDate.Date.ToString("yyy-MM-dd") + "', ");
                    tSQL.Append(NVar.SQL_N + tBillRemark.Replace("'", "''").Trim() + "', ");
                    tSQL.Append("'1') ");

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    // Same duplicate handling as the other headers, with the existing ID left in
                    // EVar.piBillInstID.
                    if (ePopMessage == NEnum.POP.NUMBER || ePopMessage == NEnum.POP.ALL)
                    {
                        NVar.EXIST = true;
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Supplier Bill No") + " '" + sBillNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Supplier Bill No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region 更供應商帳單指示
        /// <summary>
        /// 更供應商帳單指示
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="iPaymentID">付款方式ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="sBillNo">供應商帳單編號</param>
        /// <param name="yBillDate">供應商帳單日期</param>
        /// <param name="yPaymentDate">付款日期</param>
        /// <param name="tBillRemark">帳單備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>		
		public static void 更供應商帳單指示(Int32 iBillInstID, Int32 iSupplierID, Int32 iPaymentID, Int32 EMPLOYEE_ID, string sBillNo, DateTime yBillDate, DateTime yPaymentDate, string tBillRemark, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Supplier Bill");
            NVar.SUCCESS = false;

            // Unlike the receive update, the supplier ID is not tested here; it only feeds the
            // clash check.
            if ((iBillInstID > 0) && (!String.IsNullOrWhiteSpace(sBillNo)))
            {
                if (EShare.查存在(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID))
                {
                    // If this check returns true for the header, number and supplier, it is
                    // treated as a number clash and nothing is written.
                    if (!EShare.查存在(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID, sBillNo, "", iSupplierID))
                    {
                        StringBuilder tSQL = new StringBuilder();
                        // SupplierID and OrganizationID are not written. Amounts and payment state
                        // are left to the 驗已付款 methods.
                        tSQL.Append("UPDATE SupplierBillInstruction SET ");

                        tSQL.Append("PaymentID='" + iPaymentID.ToString() + "', ");
                        tSQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                        tSQL.Append("BillNo= " + NVar.SQL_N + sBillNo.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("BillDate='" + yBillDate.Date.ToString("yyy-MM-dd") + "', ");
                        tSQL.Append("PaymentDate='" + yPaymentDate.Date.ToString("yyy-MM-dd") + "', ");
                        tSQL.Append("BillRemark= " + NVar.SQL_N + tBillRemark.Replace("'", "''").Trim() + "' ");

                        tSQL.Append("WHERE BillInstID=" + iBillInstID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Supplier Bill No") + " '" + sBillNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("BillInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Supplier Bill No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        #region 驗已付款
        /// <summary>
        /// 更供應商帳單指示(總額)_驗已付款
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="mBillInstAmount">帳單指示金額</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 更供應商帳單指示總額_驗已付款(Int32 iBillInstID, Decimal mBillInstAmount, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Supplier Bill Bill Amount verify Payment Done");
            NVar.SUCCESS = false;

            if ((iBillInstID > 0) && (mBillInstAmount >= 0))
            {
                if (EShare.查存在(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID))
                {
                    // Loads the header so that the stored paid figure is in EVar.pmBillInstPaid
                    // for the comparison below.
                    讀供應商帳單指示(iBillInstID);
                    StringBuilder tSQL = new StringBuilder();
                    tSQL.Append("UPDATE SupplierBillInstruction SET ");
                    tSQL.Append("BillInstAmount='" + mBillInstAmount.ToString() + "', ");
                    // Payment counts as done only when the header has content and the new amount
                    // equals the stored paid amount exactly. With 500 paid, a new amount of 500
                    // sets 1 and 480 sets 0. A header with no content stays 0 even when both
                    // figures are 0.
                    if (EShare.查有內容(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID) && mBillInstAmount == EVar.pmBillInstPaid)
                    {
                        tSQL.Append("BillPaymentDone='1' ");
                    }
                    else
                    {
                        tSQL.Append("BillPaymentDone='0' ");
                    }
                    tSQL.Append("WHERE BillInstID=" + iBillInstID.ToString());

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show("BillInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("BillInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 更供應商帳單指示付款_驗已付款
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="mBillInstPaid">帳單指一付款</param>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="yTillPaymentDate">付款日至期</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 更供應商帳單指示付款_驗已付款(Int32 iBillInstID, Decimal mBillInstPaid, Int32 iSupplierID = 0, DateTime yTillPaymentDate = default(DateTime), NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // Works in two modes. A positive bill ID updates that header's paid figure. Otherwise,
            // a positive supplier ID settles all of that supplier's bills due by yTillPaymentDate.
            EVar.sPopTitle = ESystem.譯句子("Update Supplier Bill Paid verify Payment Done");
            NVar.SUCCESS = false;

            if (iBillInstID > 0)
            {
                // The paid figure may be 0 but not negative.
                if (mBillInstPaid >= 0)
                {
                    if (EShare.查存在(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID))
                    {
                        // Reads the stored BillInstAmount into EVar for the comparison below.
                        讀供應商帳單指示(iBillInstID);
                        StringBuilder tSQL = new StringBuilder();
                        tSQL.Append("UPDATE SupplierBillInstruction SET ");
                        tSQL.Append("BillInstPaid='" + mBillInstPaid.ToString() + "', ");
                        // Done only when the header has content and the stored amount equals the
                        // new paid figure exactly. An amount of 1200 with 1200 paid sets 1; with
                        // 1000 paid it sets 0.
                        if (EShare.查有內容(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID) && EVar.pmBillInstAmount == mBillInstPaid)
                        {
                            tSQL.Append("BillPaymentDone='1' ");
                        }
                        else
                        {
                            tSQL.Append("BillPaymentDone='0' ");
                        }
                        tSQL.Append("WHERE BillInstID=" + iBillInstID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show("BillInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Grand Total") + " MUST NOT less than Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                // Reached for bill IDs of 0 or below.
                if (iSupplierID > 0)
                {
                	if (EShare.查存在(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, 0, "", "", iSupplierID, 0, 0, 0, yTillPaymentDate))
					{
						StringBuilder tSQL = new StringBuilder();
	                    tSQL.Append("UPDATE SupplierBillInstruction SET ");
	                    // Each matching bill gets its paid figure set equal to its amount and is
	                    // marked done, with no content check. With bills due on the 5th, 10th and
	                    // 11th and a till date of the 10th, the first two are settled.
	                    tSQL.Append("BillInstPaid = BillInstAmount, ");
						tSQL.Append("BillPaymentDone='1' ");
	                    // The filter is the supplier and the payment date only, so bills of every
	                    // organization for that supplier are settled. yTillPaymentDate defaults to
	                    // DateTime.MinValue, so this path relies on the caller passing a real
	                    // date.
	                    tSQL.Append("WHERE SupplierID=" + iSupplierID.ToString() + " AND PaymentDate <='" + yTillPaymentDate.Date.ToString("yyy-MM-dd") + "' ");
	
	                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
					}
					else
					{
                        // Shown when the existence check above is false. The date appears in
                        // NVar.FORMAT_DATE rather than in the format used inside SQL.
                        MessageBox.Show("Payment Date '" + Strings.Format(yTillPaymentDate, NVar.FORMAT_DATE) + "' NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("SupplierID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }


        /// <summary>
        /// 更供應商帳單指示_驗已付款_NOT_USE_YET
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 更供應商帳單指示_驗已付款_NOT_USE_YET(Int32 iBillInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // Recomputes BillPaymentDone from the header's stored amount and paid figures without
            // writing either of them.
            EVar.sPopTitle = ESystem.譯句子("Update Supplier Bill verify Bill Payment Done");
            NVar.SUCCESS = false;

            if (iBillInstID > 0)
            {
                if (EShare.查存在(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID))
                {
                    讀供應商帳單指示(iBillInstID);
                    StringBuilder tSQL = new StringBuilder();
                    tSQL.Append("UPDATE SupplierBillInstruction SET ");
                    // Same rule as the other 驗已付款 methods: content must be present and the stored
                    // amount must equal the stored paid figure.
                    if (EShare.查有內容(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID)  && EVar.pmBillInstAmount == EVar.pmBillInstPaid)
                    {
                        tSQL.Append("BillPaymentDone='1' ");
                    }
                    else
                    {
                        tSQL.Append("BillPaymentDone='0' ");
                    }
                    tSQL.Append("WHERE BillInstID=" + iBillInstID.ToString());

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show("BillInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("BillInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion


        /// <summary>
        /// 除供應商帳單指示
        /// </summary>
        /// <param name="iBillInstID">指示ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 除供應商帳單指示(Int32 iBillInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove Supplier Bill");
            NVar.SUCCESS = false;

            if (iBillInstID != 0)
            {
                // Only content blocks removal; the header's payment state is not checked.
                if (!EShare.查有內容(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID))
                {
                    EVar.selQuery = "DELETE FROM SupplierBillInstruction WHERE BillInstID=" + iBillInstID.ToString();

                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Supplier Bill") + " has content. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("BillInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region 供應商帳單與接收帳單的操作
        /// <summary>
        /// Adds one bill line for one receive line and, in the same SQL text, marks that receive
        /// line billed. 刪供應商帳單_標材料接收_已帳單及處理 undoes both parts.
        /// </summary>
        public static void 增供應商帳單_標材料接收_已帳單及處理(Int32 iBillInstID, Int32 iReceiveID, Decimal mBillDiscountSum, string tBillNote, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Bill Item");
            NVar.SUCCESS = false;
            // EVar.piBillID starts at -1. It ends with the new line's ID, or with the ID of the
            // bill line that already holds this receive line.
            EVar.piBillID = -1;

            NVar.SUCCESS = false;

            // Both IDs must be positive, though the message mentions only the bill ID.
            if (iBillInstID > 0 && iReceiveID > 0)
            {
                // The lookup uses the receive line alone, so a receive line can sit on at most one
                // bill line across all bills.
                EVar.piBillID = EShare.取證(EEnum.Table.SUPPLIER_BILL, "", "", iReceiveID);
                if (EVar.piBillID < 0)
                {
                    // A header already marked PAYMENT_DONE takes no new lines.
                    if (!EShare.查是否_依證(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, iBillInstID, 0, EEnum.GetBoolean.PAYMENT_DONE))
                    {
                        // 查材料接收_可帳單 enforces the bill-after-clear rule: if the receive line's
                        // order requires it, that order must already be clear.
                        if (查材料接收_可帳單(iReceiveID))
                        {
                        	EVar.piBillID = EShare.取下證(EEnum.Table.SUPPLIER_BILL);
                            StringBuilder tSQL = new StringBuilder();
                            tSQL.Append("INSERT INTO SupplierBill (BillID, BillInstID, ReceiveID, BillDiscountSum, BillNote) VALUES ");

                            tSQL.Append("('" + EVar.piBillID.ToString() + "', ");
                            tSQL.Append("'" + iBillInstID.ToString() + "', ");
                            tSQL.Append("'" + iReceiveID.ToString() + "', ");
                            tSQL.Append("'" + mBillDiscountSum.ToString() + "', ");
                            // This statement ends with a semicolon because the UPDATE below is
                            // appended to the same text, so NSQL.寫 receives both statements in one
                            // call.
                            tSQL.Append(NVar.SQL_N + tBillNote.Replace("'", "''").Trim() + "'); ");

                            tSQL.Append("UPDATE MaterialReceive SET ");

                            // When the receive line's TO_DEBIT state is true, DiscrepancyClear is
                            // also set. The delete method resets it under the same test.
                            if (EShare.查是否_依證(EEnum.Table.MATERIAL_RECEIVE, iReceiveID, 0, EEnum.GetBoolean.TO_DEBIT))
                            {
                                tSQL.Append("DiscrepancyClear='1', ");
                            }
                            // BillDone=1 removes the receive line from 選材料接收_非差異未帳單 and from the
                            // batch selections below, which all require BillDone=0.
                            tSQL.Append("BillDone='1' ");
                            tSQL.Append("WHERE ReceiveID=" + iReceiveID.ToString());

                            NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                        }
                        else
                        {
                            MessageBox.Show(ESystem.譯整段句子("Purchase Order") + ESystem.譯句子(" required Bill After all Item Receive. ") + ESystem.譯整段句子("Add") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                        }
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Bill Item") + " had paid. " + ESystem.譯整段句子("Add") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Bill Item") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("BillInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// Bills every eligible receive line of one purchase order in turn. The InstBillDone flags
        /// of the receive headers are not recomputed here.
        /// </summary>
        public static void 增加供應商帳單_依採購訂單指示_標材料接收_已帳單及處理(Int32 iBillInstID, Int32 iPurchaseInstID, string tBillNote, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // The filter repeats 查材料接收_可帳單's rule and adds BillDone=0 and ToDebit=0. Each line's
            // ReceiveDiscountSum becomes the bill line's BillDiscountSum.
            EVar.selQuery = "SELECT ReceiveID, ReceiveDiscountSum FROM vMaterialReceive_Value WHERE ((BillAfterInstClear=1 AND PurchaseInstClear=1) OR BillAfterInstClear=0) AND BillDone=0 AND ToDebit=0 AND PurchaseInstID=" + iPurchaseInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Receive by Purchase Instruction"));
            bool bAnyBilled = false;
            foreach (DataRow drData in dtData.Rows)
            {
                // NUMBER is passed on each call. That method resets NVar.SUCCESS at its start, so
                // reading it right after each call reflects only that line.
                EPurchase.增供應商帳單_標材料接收_已帳單及處理(iBillInstID, Convert.ToInt32(drData["ReceiveID"]), Convert.ToDecimal(drData["ReceiveDiscountSum"]), tBillNote, NEnum.POP.NUMBER);
                // Ends true if at least one line was billed. For example, three rows where two
                // writes succeed give true, and no rows at all give false.
                bAnyBilled = bAnyBilled || NVar.SUCCESS;
            }
            // The final SUCCESS is the combined result and replaces whatever the last single call
            // left.
            NVar.SUCCESS = bAnyBilled;
        }

        /// <summary>
        /// Same batch as above, but it selects by receive header instead of purchase order.
        /// </summary>
        public static void 增加供應商帳單_依材料接收指示_標材料接收_已帳單及處理(Int32 iBillInstID, Int32 iReceiveInstID, string tBillNote, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.selQuery = "SELECT ReceiveID, ReceiveDiscountSum FROM vMaterialReceive_Value WHERE ((BillAfterInstClear=1 AND PurchaseInstClear=1) OR BillAfterInstClear=0) AND BillDone=0 AND ToDebit=0 AND ReceiveInstID=" + iReceiveInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Receive by Receive Instruction"));
            bool bAnyBilled = false;
            foreach (DataRow drData in dtData.Rows)
            {
                EPurchase.增供應商帳單_標材料接收_已帳單及處理(iBillInstID, Convert.ToInt32(drData["ReceiveID"]), Convert.ToDecimal(drData["ReceiveDiscountSum"]), tBillNote, NEnum.POP.NUMBER);
                bAnyBilled = bAnyBilled || NVar.SUCCESS;
            }
            NVar.SUCCESS = bAnyBilled;
        }

        /// <summary>
        /// Removes every bill line of one bill header that belongs to one receive header, while
        /// that header shows nothing paid. Afterwards NVar.SUCCESS reflects only the last removal,
        /// or false when nothing matched.
        /// </summary>
        public static void 刪去供應商帳單_依材料接收指示_標材料接收_已帳單及處理(Int32 iBillInstID, Int32 iReceiveInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            NVar.SUCCESS = false;

            // BillInstPaid=0 and BillDone=1 restrict the selection, and each removal repeats the
            // paid check itself.
            EVar.selQuery = "SELECT DISTINCT BillID FROM vMaterialReceive_Value WHERE BillInstPaid=0 AND BillDone=1 AND BillInstID=" + iBillInstID.ToString() + " AND ReceiveInstID=" + iReceiveInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Bill by Bill & Receive Instruction"));
            foreach (DataRow drData in dtData.Rows)
            {
                EPurchase.刪供應商帳單_標材料接收_已帳單及處理(Convert.ToInt32(drData["BillID"]));
            }
        }

        /// <summary>
        /// Like the removal by receive header, but selected by purchase order. Each affected
        /// receive header's billed flag is recomputed right after its line is removed.
        /// </summary>
        public static void 刪去供應商帳單_依採購訂單指示_標材料接收_已帳單及處理_驗材料接收指示_已帳單(Int32 iBillInstID, Int32 iPurchaseInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            NVar.SUCCESS = false;

            EVar.selQuery = "SELECT DISTINCT BillID, ReceiveInstID FROM vMaterialReceive_Value WHERE BillInstPaid=0 AND BillDone=1 AND BillInstID=" + iBillInstID.ToString() + " AND PurchaseInstID=" + iPurchaseInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Bill by Bill & Purchase Instruction"));
            foreach (DataRow drData in dtData.Rows)
            {
                EPurchase.刪供應商帳單_標材料接收_已帳單及處理(Convert.ToInt32(drData["BillID"]));
                // The rows are distinct per bill line, so a receive header holding several removed
                // lines is recomputed once for each of them.
                EPurchase.驗材料接收指示_已帳單(Convert.ToInt32(drData["ReceiveInstID"]));
            }
        }

        /// <summary>
        /// Same as above, but for every unpaid line of one bill header.
        /// </summary>
        public static void 刪去供應商帳單_依供應商帳單指示_標材料接收_已帳單及處理_驗材料接收指示_已帳單(Int32 iBillInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            NVar.SUCCESS = false;

            EVar.selQuery = "SELECT DISTINCT BillID, ReceiveInstID FROM vMaterialReceive_Value WHERE BillInstPaid=0 AND BillDone=1 AND BillInstID=" + iBillInstID.ToString();
            DataTable dtData;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Select Bill by Bill Instruction"));
            foreach (DataRow drData in dtData.Rows)
            {
                EPurchase.刪供應商帳單_標材料接收_已帳單及處理(Convert.ToInt32(drData["BillID"]));
                EPurchase.驗材料接收指示_已帳單(Convert.ToInt32(drData["ReceiveInstID"]));
            }
        }


        /// <summary>
        /// Removes one bill line and clears the billed state of its receive line, the reverse of
        /// 增供應商帳單_標材料接收_已帳單及處理.
        /// </summary>
        public static void 刪供應商帳單_標材料接收_已帳單及處理(Int32 iBillID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct SupplierBill");
            NVar.SUCCESS = false;

            if (iBillID > 0)
            {
                if (EShare.查存在(EEnum.Table.SUPPLIER_BILL, iBillID))
                {
                    // The paid figure of the bill header holding this line must be exactly 0. Any
                    // payment on the header blocks the removal of any of its lines.
                    if (EShare.取數值_依證(EEnum.Table.SUPPLIER_BILL_INSTRUCTION, EEnum.GetDecimal.INST_PAID, EEnum.ByInteger.BILL_ID, iBillID) == 0)
                    {
                        // Reading the line puts its receive line ID into EVar.piReceiveID, which
                        // the UPDATE below targets.
                        讀供應商帳單(iBillID);
                        StringBuilder tSQL = new StringBuilder();
                        tSQL.Append("UPDATE MaterialReceive SET ");
                        // Mirrors the add: DiscrepancyClear is reset only when the receive line's
                        // TO_DEBIT state is true.
                        if (EShare.查是否_依證(EEnum.Table.MATERIAL_RECEIVE, EVar.piReceiveID, 0, EEnum.GetBoolean.TO_DEBIT))
                        {
                            tSQL.Append("DiscrepancyClear='0', ");
                        }
                        tSQL.Append("BillDone='0' ");
                        // The UPDATE and the DELETE go out in one text, separated by the
                        // semicolon. The receive ID was captured before the bill line that pointed
                        // to it is deleted.
                        tSQL.Append("WHERE ReceiveID=" + EVar.piReceiveID.ToString() + "; ");

                        tSQL.Append("DELETE FROM SupplierBill ");
                        tSQL.Append("WHERE BillID=" + iBillID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Supplier Bill") + " payment had started. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("BillID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("BillID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion


        #region 取得與算
        /// <summary>
        /// 取供應商帳單指示_最早付款日
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <returns>最早付款日</returns>
		public static DateTime 取供應商帳單指示_最早付款日(Int32 iBillInstID)
        {
            // Same as the order version, but over instalment transactions of one supplier bill
            // header.
            EVar.selQuery = "SELECT min(FromTransactDate) FROM vInstalment_Transact WHERE BillInstID=" + iBillInstID.ToString();

            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Payment Date"), new DateTime(2078, 12, 31));
        }

        /// <summary>
        /// 取供應商帳單號碼
        /// </summary>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="yPaymentDate">付款日期</param>
        /// <param name="bBillPaymentDone">帳單已付款</param>
        /// <returns>供應商帳單號碼</returns>
		public static string 取供應商帳單號碼(Int32 iSupplierID, Int32 iBillInstID, Int32 ORGANIZATION_ID, DateTime yPaymentDate, Boolean bBillPaymentDone)
        {
            // A bill header ID of 0 means no header filter: all of the supplier's bills in the
            // organization that meet the date and payment-done conditions are considered.
            String tBillInst = null;
            if (iBillInstID == 0)
            {
                tBillInst = "";
            }
            else
            {
                tBillInst = " AND BillInstID =" + iBillInstID.ToString();
            }

            // Selects distinct bill numbers with payment dates on or before the given date.
            // NSQL.取字串 returns a single string from that result.
            EVar.selQuery = "SELECT DISTINCT BillNo FROM vSupplierBill_MaterialReceive WHERE BillPaymentDone=" + NConvert.翻是否為一零(bBillPaymentDone) + " AND SupplierID=" + iSupplierID.ToString() +
                              " AND PaymentDate<='" + yPaymentDate.Date.ToString("yyy-MM-dd") + "'  AND OrganizationID=" + ORGANIZATION_ID.ToString() + tBillInst;

            return NSQL.取字串(EVar.selQuery, ESystem.譯句子("Gat Supplier Bill No"));
        }

        /// <summary>
        /// 讀供應商帳單指示
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        public static void 讀供應商帳單指示(Int32 iBillInstID)
        {
            // Same reset-then-read pattern; EVar.piSupplierID and EVar.piPaymentID are shared with
            // the order, receive and buy header readers.
            EVar.piSupplierID = 0;
            EVar.piPaymentID = -1;
            EVar.psBillNo = "";
            EVar.psDebitNo = "";
            EVar.pyBillDate = DateTime.Today;
            EVar.pyPaymentDate = DateTime.Today;
            EVar.piDebitPerID = 0;
            EVar.psDebitAttention = "";
            EVar.psDebitTo = "";
            EVar.ptDebitAddress = "";
            EVar.pmBillInstAmount = 0;
            EVar.pmBillInstPaid = 0;
            EVar.ptBillRemark = "";
            EVar.pbBillPaymentDone = false;
            EVar.pbDebitInstPrint = false;

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT SupplierID, PaymentID, BillNo, DebitNo, BillDate, PaymentDate, DebitPerID, DebitAttention, DebitTo, DebitAddress, BillInstAmount, BillInstPaid, BillRemark, BillPaymentDone, DebitInstPrint FROM SupplierBillInstruction WHERE BillInstID >0 AND BillInstID=" + iBillInstID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Supplier Bill"));
            if (NVar.SUCCESS == true)
            {
                EVar.piSupplierID = Convert.ToInt32(drData["SupplierID"]);
                EVar.piPaymentID = Convert.ToInt32(drData["PaymentID"]);
                EVar.psBillNo = Convert.ToString(drData["BillNo"]);
                EVar.psDebitNo = Convert.ToString(drData["DebitNo"]);
                EVar.pyBillDate = Convert.ToDateTime(drData["BillDate"]);
                EVar.pyPaymentDate = Convert.ToDateTime(drData["PaymentDate"]);
                EVar.piDebitPerID = Convert.ToInt32(drData["DebitPerID"]);
                EVar.psDebitAttention = Convert.ToString(drData["DebitAttention"]);
                EVar.psDebitTo = Convert.ToString(drData["DebitTo"]);
                EVar.ptDebitAddress = Convert.ToString(drData["DebitAddress"]);
                EVar.pmBillInstAmount = Convert.ToDecimal(drData["BillInstAmount"]);
                EVar.pmBillInstPaid = Convert.ToDecimal(drData["BillInstPaid"]);
                EVar.ptBillRemark = Convert.ToString(drData["BillRemark"]);
                EVar.pbBillPaymentDone = Convert.ToBoolean(drData["BillPaymentDone"]);
                EVar.pbDebitInstPrint = Convert.ToBoolean(drData["DebitInstPrint"]);

                NVar.DATA_READ = true;
            }
        }


        /// <summary>
        /// 讀供應商帳單
        /// </summary>
        /// <param name="iBillID">供應商帳單ID</param>
		public static void 讀供應商帳單(Int32 iBillID)
        {
            // Replaces EVar.piBillInstID and EVar.piReceiveID, which the bill and receive writers
            // also set, so it should be called immediately before those fields are used.
            EVar.piBillInstID = 0;
            EVar.piReceiveID = 0;
            EVar.pmBillDiscountSum = 0;

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT BillInstID, ReceiveID, BillDiscountSum FROM SupplierBill WHERE BillID=" + iBillID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Supplier Bill"));
            if (NVar.SUCCESS == true)
            {
                EVar.piBillInstID = Convert.ToInt32(drData["BillInstID"]);
                EVar.piReceiveID = Convert.ToInt32(drData["ReceiveID"]);
                EVar.pmBillDiscountSum = Convert.ToDecimal(drData["BillDiscountSum"]);

                NVar.DATA_READ = true;
            }
        }


        /// <summary>
        /// 算供應商帳單指示_稅後小總額
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <returns>供應商帳單指示稅後納銷詳額</returns>
		public static Decimal 算供應商帳單指示_稅後小總額(Int32 iBillInstID)
        {
            // Sums the bill lines' BillDiscountSum, which the batch adders fill from each receive
            // line's ReceiveDiscountSum.
            EVar.selQuery = "SELECT sum(BillDiscountSum) AS BillInstDiscountSum FROM SupplierBill WHERE BillInstID=" + iBillInstID.ToString();

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Supplier Bill Gross Amount"));
        }

        /// <summary>
        /// 算供應商帳單指示_指示貨幣_已付款額
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="iInstCurrencyID">指示貨幣ID</param>
        /// <returns>供應商帳單指示指示貨幣已付款額</returns>
		public static Decimal 算供應商帳單指示_指示貨幣_已付款額(Int32 iBillInstID, Int32 iInstCurrencyID)
        {
            // Walks every payment transaction of the bill. Amounts already in the requested
            // currency are added from TransactDebit as they stand; others are converted from
            // SystemDebit with EStandard.算日期之貨幣兌換 at the transaction date.
            EVar.selQuery = "SELECT FromTransactDate, FromCurID, SystemDebit, TransactDebit FROM vInstalment_Transact WHERE BillInstID=" + iBillInstID.ToString();
            DataTable dtData;
            Decimal mAmount = 0;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Supplier Bill Total Paid"));
            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    // For example, with the requested currency 3, a row in currency 3 debiting 100
                    // adds 100, and a row in currency 5 adds its SystemDebit converted to currency
                    // 3 as of that row's date.
                    if (iInstCurrencyID == Convert.ToInt32(drData["FromCurID"]))
                    {
                        mAmount += Convert.ToDecimal(drData["TransactDebit"]);
                    }
                    else
                    {
                        mAmount += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["FromCurID"]), Convert.ToDecimal(drData["SystemDebit"]), iInstCurrencyID, Convert.ToDateTime(drData["FromTransactDate"]));
                    }
                }
                return mAmount;
            }
            catch (Exception ex)
            {
                // Any exception shows its message and returns 0, so a result of 0 can also mean
                // the calculation did not complete.
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Supplier Bill Total Paid"));

                return 0;
            }
        }

        /// <summary>
        /// 算供應商帳單_付費日_稅後總額
        /// </summary>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="yPaymentDate">付款日期</param>
        /// <param name="bBillPaymentDone">帳單已付款</param>
        /// <returns></returns>
		public static Decimal 算供應商帳單_付費日_稅後總額(Int32 iSupplierID, Int32 iBillInstID, Int32 ORGANIZATION_ID, DateTime yPaymentDate, Boolean bBillPaymentDone)
        {
            // As in 取供應商帳單號碼, a bill header ID of 0 drops the header filter.
            String tBillInst = null;
            if (iBillInstID == 0)
            {
                tBillInst = "";
            }
            else
            {
                tBillInst = " AND BillInstID =" + iBillInstID.ToString();
            }

            // Sums line amounts from vSupplierBill_MaterialReceive for the supplier, organization
            // and payment-done state, with payment dates up to and including yPaymentDate.
            EVar.selQuery = "SELECT sum(BillDiscountSum) AS BillSubGrandTotal FROM vSupplierBill_MaterialReceive WHERE BillPaymentDone='" + NConvert.翻是否為一零(bBillPaymentDone) + "' AND SupplierID=" + iSupplierID.ToString() +
                              " AND PaymentDate<='" + yPaymentDate.Date.ToString("yyy-MM-dd") + "'  AND OrganizationID=" + ORGANIZATION_ID.ToString() + tBillInst;

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Supplier Bill Grand Total"));
        }

        /// <summary>
        /// 算供應商帳單指示_付費日_總餘額
        /// </summary>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="yPaymentDate">付款日期</param>
        /// <param name="bBillPaymentDone">帳單已付款</param>
        /// <returns>供應商帳單指示付費日總餘額</returns>
		public static Decimal 算供應商帳單指示_付費日_總餘額(Int32 iSupplierID, Int32 iBillInstID, Int32 ORGANIZATION_ID, DateTime yPaymentDate, Boolean bBillPaymentDone)
        {
            String tBillInst = null;
            if (iBillInstID == 0)
            {
                tBillInst = "";
            }
            else
            {
                tBillInst = " AND BillInstID =" + iBillInstID.ToString();
            }

            // The balance per header is amount minus paid, summed over the matching headers.
            // Headers of 500/200 and 300/300 give 300 + 0 = 300.
            EVar.selQuery = "SELECT sum(BillInstAmount - BillInstPaid) AS BillInstBalance FROM SupplierBillInstruction WHERE BillPaymentDone='" + NConvert.翻是否為一零(bBillPaymentDone) + "' AND SupplierID=" + iSupplierID.ToString() +
                              " AND PaymentDate<='" + yPaymentDate.Date.ToString("yyy-MM-dd") + "'  AND OrganizationID=" + ORGANIZATION_ID.ToString() + tBillInst;

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Supplier Bill Balance"));
        }

        /// <summary>
        /// 算供應商帳單指示_指示貨幣_付費日_已使用攤付
        /// </summary>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="yPaymentDate">付款日期</param>
        /// <param name="bBillPaymentDone">帳單已付款</param>
        /// <param name="iInstCurrencyID">指示貨幣ID</param>
        /// <returns>供應商帳單指示指示貨幣付費日已使用攤付</returns>
		public static Decimal 算供應商帳單指示_指示貨幣_付費日_已使用攤付(Int32 iSupplierID, Int32 iBillInstID, Int32 ORGANIZATION_ID, DateTime yPaymentDate, Boolean bBillPaymentDone, Int32 iInstCurrencyID)
        {
            System.Data.DataTable dtData;
            Decimal mAmount;
            // When the bill ID is 0, rows are filtered by supplier, payment date and BillOrgID as
            // well as by BillInstID, which is 0 in this branch. Otherwise only the bill ID and the
            // payment-done state apply. PurchaseInstID > 0 applies in both branches.
            if (iBillInstID == 0)
            {
                EVar.selQuery = "SELECT FromTransactDate, FromCurID, SystemCredit, TransactCredit FROM vInstalment_Transact WHERE PurchaseInstID >0 AND BillPaymentDone='" + NConvert.翻是否為一零(bBillPaymentDone) + "' AND SupplierID=" + iSupplierID.ToString() +
                                  " AND PaymentDate<='" + yPaymentDate.Date.ToString("yyy-MM-dd") + "'  AND BillOrgID=" + ORGANIZATION_ID.ToString() + " AND BillInstID =" + iBillInstID.ToString();
            }
            else
            {
                EVar.selQuery = "SELECT FromTransactDate, FromCurID, SystemCredit, TransactCredit FROM vInstalment_Transact WHERE PurchaseInstID >0 AND BillPaymentDone='" + NConvert.翻是否為一零(bBillPaymentDone) + "' AND BillInstID =" + iBillInstID.ToString();
            }
            mAmount = 0;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Supplier Bill Deposit Used"));
            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    // Credits follow the same currency rule as the paid sum above: the same
                    // currency is taken from TransactCredit, and others come from SystemCredit
                    // converted at the transaction date.
                    if (iInstCurrencyID == Convert.ToInt32(drData["FromCurID"]))
                    {
                        mAmount += Convert.ToDecimal(drData["TransactCredit"]);
                    }
                    else
                    {
                        mAmount += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["FromCurID"]), Convert.ToDecimal(drData["SystemCredit"]), iInstCurrencyID, Convert.ToDateTime(drData["FromTransactDate"]));
                    }
                }
                return mAmount;
            }
            catch (Exception ex)
            {
                // A failure returns 0 after the message, just like the paid sum.
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Supplier Bill Deposit Used"));

                return 0;
            }
        }

        /// <summary>
        /// 算供應商帳單指示_總押金_不分貨幣
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <returns>供應商帳單指示總押金不分貨幣</returns>
		public static Decimal 算供應商帳單指示_總押金_不分貨幣(Int32 iBillInstID)
        {
            // Adds TransactDebit as stored for rows with no credit, without any currency
            // conversion, so amounts in different currencies are added as plain numbers.
            EVar.selQuery = "SELECT sum(TransactDebit) FROM vPurchaseOrder_Instalment WHERE TransactCredit =0 AND BillInstID=" + iBillInstID.ToString();

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Supplier Bill Total Deposit"));
        }

        /// <summary>
        /// 算供應商帳單指示_使用押金_不分貨幣
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="bBillPaymentDone">帳單已付款</param>
        /// <returns>供應商帳單指示使用押金不分貨幣</returns>
		public static Decimal 算供應商帳單指示_使用押金_不分貨幣(Int32 iBillInstID, Boolean bBillPaymentDone)
        {
            // Sums TransactCredit as stored for the bill and payment-done state, again without
            // conversion. 查供應商帳單指示_有押金餘額 subtracts this from the total above.
            EVar.selQuery = "SELECT sum(TransactCredit) FROM vInstalment_Transact WHERE PurchaseInstID >0 AND BillPaymentDone='" + NConvert.翻是否為一零(bBillPaymentDone) + "' AND BillInstID =" + iBillInstID.ToString();

            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Supplier Bill Deposit Used"));
        }
        #endregion

        #region 查
        /// <summary>
        /// 查材料接收_可帳單
        /// </summary>
        /// <param name="iReceiveID">收貨單ID</param>
        /// <returns>材料接收存在與否</returns>
		public static Boolean 查材料接收_可帳單(Int32 iReceiveID)
        {
            NVar.DATA_READ = false;

            // True when the receive line's order does not require billing after clearing, or
            // requires it and is already clear. An order with BillAfterInstClear=1 and
            // PurchaseInstClear=0 gives false.
            EVar.selQuery = " ReceiveID FROM vMaterialReceive_Value WHERE ((BillAfterInstClear=1 AND PurchaseInstClear=1) OR BillAfterInstClear=0) AND ReceiveID=" + iReceiveID.ToString();

            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Material Receive can Add to Supplier Bill"));
        }

        /// <summary>
        /// 查供應商帳單指示_有押金餘額
        /// </summary>
        /// <param name="iBillInstID">供應商帳單指示ID</param>
        /// <param name="bBillPaymentDone">帳單付款完成</param>
        /// <returns>供應商帳單指示存在與否</returns>
        public static Boolean 查供應商帳單指示_有押金餘額(Int32 iBillInstID, Boolean bBillPaymentDone)
        {
            NVar.DATA_READ = false;

            // Deposit minus used deposit must be strictly positive. 1000 with 600 used leaves 400
            // and gives true; 1000 fully used leaves 0 and gives false.
            if (算供應商帳單指示_總押金_不分貨幣(iBillInstID) - 算供應商帳單指示_使用押金_不分貨幣(iBillInstID, bBillPaymentDone) > 0)
            {
                return true;
            }

            return false;
        }
        #endregion

        #endregion
        #endregion

        #region 材料採購指示
        #region 新供材料採購指示銷項
        /// <summary>
        /// 新材料購買指示
        /// </summary>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="iCurrencyID">貨幣ID</param>
        /// <param name="iShipID">運送方式ID</param>
        /// <param name="iPaymentID">付款方式ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="sBuyFrom">購買來源</param>
        /// <param name="sBuyNo">購買編號</param>
        /// <param name="yBuyDate">購買日期</param>
        /// <param name="cBuyTax">購買稅</param>
        /// <param name="cBuyGST">購買商品服務稅</param>
        /// <param name="mBuySurcharge">購買附加費</param>
        /// <param name="cBuyDiscount">購買折扣</param>
        /// <param name="iReceptionOrgID">收貨機構ID</param>
        /// <param name="iReceptionPerID">收貨接任人ID</param>
        /// <param name="sReceptionAttention">收貨接洽人</param>
        /// <param name="sReceptionOrganization">收貨機構</param>
        /// <param name="tReceptionAddress">收貨地址</param>
        /// <param name="sPaymentNo">付款號碼</param>
        /// <param name="tBuyRemark">購買備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 新材料購買指示(Int32 iSupplierID, Int32 iCurrencyID, Int32 iShipID, Int32 iPaymentID, Int32 EMPLOYEE_ID, Int32 ORGANIZATION_ID, string sBuyFrom, string sBuyNo, DateTime yBuyDate, Decimal cBuyTax, Decimal cBuyGST, Decimal mBuySurcharge, Decimal cBuyDiscount, Int32 iReceptionOrgID, Int32 iReceptionPerID, string sReceptionAttention, string sReceptionOrganization, string tReceptionAddress, string sPaymentNo, string tBuyRemark, Boolean bUseQuoteCost, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("New Material Buying");
            EVar.piBuyInstID = -1;
            NVar.EXIST = false;
            NVar.SUCCESS = false;

            // Only the number is required; the supplier ID is not checked and may be 0.
            if (!String.IsNullOrWhiteSpace(sBuyNo))
            {
                // The lookup passes the supplier ID along with the number, like the receive
                // header.
                EVar.piBuyInstID = EShare.取證(EEnum.Table.MATERIAL_BUY_INSTRUCTION, sBuyNo, "", iSupplierID);
                if (EVar.piBuyInstID < 0)
                {
                    EVar.piBuyInstID = EShare.取下證(EEnum.Table.MATERIAL_BUY_INSTRUCTION);
                    StringBuilder tSQL = new StringBuilder();
                    // 22 columns and 22 values in matching order. Amount, paid and payment-done
                    // are not set on creation.
                    tSQL.Append("INSERT INTO MaterialBuyInstruction (BuyInstID, SupplierID, CurrencyID, ShipID, PaymentID, EmployeeID, OrganizationID, BuyFrom, BuyNo, BuyDate, BuyTax, BuyGST, BuySurcharge, BuyDiscount, ReceptionOrgID, ReceptionPerID, ReceptionAttention, ReceptionOrganization, ReceptionAddress, PaymentNo, BuyRemark, UseQuoteCost) VALUES ");
                    tSQL.Append("('" + EVar.piBuyInstID.ToString() + "', ");
                    tSQL.Append("'" + iSupplierID.ToString() + "', ");
                    tSQL.Append("'" + iCurrencyID.ToString() + "', ");
                    tSQL.Append("'" + iShipID.ToString() + "', ");
                    tSQL.Append("'" + iPaymentID.ToString() + "', ");
                    tSQL.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    tSQL.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + sBuyFrom.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + sBuyNo.Replace("'", "''").Trim() + "', ");
                    tSQL.Append("'" + yBuyDate.Date.ToString("yyy-MM-dd") + "', ");
                    tSQL.Append("'" + cBuyTax.ToString() + "', ");
                    tSQL.Append("'" + cBuyGST.ToString() + "', ");
                    tSQL.Append("'" + mBuySurcharge.ToString() + "', ");
                    tSQL.Append("'" + cBuyDiscount.ToString() + "', ");
                    tSQL.Append("'" + iReceptionOrgID.ToString() + "', ");
                    tSQL.Append("'" + iReceptionPerID.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + sReceptionAttention.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + sReceptionOrganization.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + tReceptionAddress.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + sPaymentNo.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + tBuyRemark.Replace("'", "''").Trim() + "', ");
                    tSQL.Append("'" + NConvert.翻是否為一零(bUseQuoteCost) + "') ");

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    // Duplicate handling as elsewhere, with the existing ID left in
                    // EVar.piBuyInstID.
                    if (ePopMessage == NEnum.POP.NUMBER || ePopMessage == NEnum.POP.ALL)
                    {
                        NVar.EXIST = true;
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Supplier Sale No") + " '" + sBuyNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Supplier Sale No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region 更材料購買指示
        /// <summary>
        /// 更材料購買指示
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <param name="iSupplierID">供應商ID</param>
        /// <param name="iShipID">運送方式ID</param>
        /// <param name="iPaymentID">付款方式ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="sBuyFrom">購買來源</param>
        /// <param name="sBuyNo">購買編號</param>
        /// <param name="yBuyDate">購買日期</param>
        /// <param name="cBuyTax">購買稅</param>
        /// <param name="cBuyGST">購買商品服務稅</param>
        /// <param name="mBuySurcharge">購買附加費</param>
        /// <param name="cBuyDiscount">購買折扣</param>
        /// <param name="iReceptionOrgID">收貨機構ID</param>
        /// <param name="iReceptionPerID">收貨接任人ID</param>
        /// <param name="sReceptionAttention">收貨接洽人</param>
        /// <param name="sReceptionOrganization">收貨機構</param>
        /// <param name="tReceptionAddress">收貨地址</param>
        /// <param name="sPaymentNo">付款號碼</param>
        /// <param name="tBuyRemark">購買備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 更材料購買指示(Int32 iBuyInstID, Int32 iSupplierID, Int32 iShipID, Int32 iPaymentID, Int32 EMPLOYEE_ID, string sBuyFrom, string sBuyNo, DateTime yBuyDate, Decimal cBuyTax, Decimal cBuyGST, Decimal mBuySurcharge, Decimal cBuyDiscount, Int32 iReceptionOrgID, Int32 iReceptionPerID, string sReceptionAttention, string sReceptionOrganization, string tReceptionAddress, string sPaymentNo, string tBuyRemark, Boolean bUseQuoteCost, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Material Buying");
            NVar.SUCCESS = false;

            // The ID and the number must both be valid; a blank number also shows the zero-ID
            // message.
            if ((iBuyInstID > 0) && (!String.IsNullOrWhiteSpace(sBuyNo)))
            {
                if (EShare.查存在(EEnum.Table.MATERIAL_BUY_INSTRUCTION, iBuyInstID))
                {
                    // A true result is treated as a clash on the number, and nothing is written.
                    if (!EShare.查存在(EEnum.Table.MATERIAL_BUY_INSTRUCTION, iBuyInstID, sBuyNo, "", iSupplierID))
                    {
                        StringBuilder tSQL = new StringBuilder();
                        tSQL.Append("UPDATE MaterialBuyInstruction SET ");

                        // Unlike the other header updates in this class, SupplierID is rewritten
                        // here. CurrencyID and OrganizationID keep the values written at creation.
                        tSQL.Append("SupplierID='" + iSupplierID.ToString() + "', ");
                        tSQL.Append("ShipID='" + iShipID.ToString() + "', ");
                        tSQL.Append("PaymentID='" + iPaymentID.ToString() + "', ");
                        tSQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                        tSQL.Append("BuyFrom= " + NVar.SQL_N + sBuyFrom.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("BuyNo= " + NVar.SQL_N + sBuyNo.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("BuyDate='" + yBuyDate.Date.ToString("yyy-MM-dd") + "', ");
                        tSQL.Append("BuyTax='" + cBuyTax.ToString() + "', ");
                        tSQL.Append("BuyGST='" + cBuyGST.ToString() + "', ");
                        tSQL.Append("BuySurcharge='" + mBuySurcharge.ToString() + "', ");
                        tSQL.Append("BuyDiscount='" + cBuyDiscount.ToString() + "', ");
                        tSQL.Append("ReceptionOrgID='" + iReceptionOrgID.ToString() + "', ");
                        tSQL.Append("ReceptionPerID='" + iReceptionPerID.ToString() + "', ");
                        tSQL.Append("ReceptionAttention= " + NVar.SQL_N + sReceptionAttention.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("ReceptionOrganization= " + NVar.SQL_N + sReceptionOrganization.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("ReceptionAddress= " + NVar.SQL_N + tReceptionAddress.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("PaymentNo= " + NVar.SQL_N + sPaymentNo.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("BuyRemark= " + NVar.SQL_N + tBuyRemark.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("UseQuoteCost='" + NConvert.翻是否為一零(bUseQuoteCost) + "' ");

                        tSQL.Append("WHERE BuyInstID=" + iBuyInstID.ToString());
                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Supplier Sale No") + " '" + sBuyNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("BuyInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("BuyInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 更材料購買指示總額_驗已付錢
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <param name="mBuyInstAmount">購買金額</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 更材料購買指示總額_驗已付錢(Int32 iBuyInstID, Decimal mBuyInstAmount, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Material Buying verify Payment Done");
            NVar.SUCCESS = false;

            if ((iBuyInstID > 0) && (mBuyInstAmount >= 0))
            {
                if (EShare.查存在(EEnum.Table.MATERIAL_BUY_INSTRUCTION, iBuyInstID))
                {
                    // Loads the header so that the stored paid figure is in EVar.pmBuyInstPaid.
                    讀材料購買指示(iBuyInstID);
                    StringBuilder tSQL = new StringBuilder();

                    tSQL.Append("UPDATE MaterialBuyInstruction SET ");
                    tSQL.Append("BuyInstAmount='" + mBuyInstAmount.ToString() + "', ");
                    // Same done rule as the supplier bill: content must be present and the new
                    // amount must equal the stored paid amount exactly.
                    if (EShare.查有內容(EEnum.Table.MATERIAL_BUY_INSTRUCTION, iBuyInstID) && mBuyInstAmount == EVar.pmBuyInstPaid)
                    {
                        tSQL.Append("BuyPaymentDone='1' ");
                    }
                    else
                    {
                        tSQL.Append("BuyPaymentDone='0' ");
                    }
                    tSQL.Append("WHERE BuyInstID=" + iBuyInstID.ToString());

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show("BuyInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("BuyInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 更材料購買指示付錢_驗已付錢
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <param name="sPaymentNo">付款號碼</param>
        /// <param name="mBuyInstPaid">已付金額</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 更材料購買指示付錢_驗已付錢(Int32 iBuyInstID, string sPaymentNo, Decimal mBuyInstPaid, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Material Buying verify Payment Done");
            NVar.SUCCESS = false;

            if ((iBuyInstID > 0) && (mBuyInstPaid >= 0))
            {
                if (EShare.查存在(EEnum.Table.MATERIAL_BUY_INSTRUCTION, iBuyInstID))
                {
                    // Loads the stored BuyInstAmount into EVar for the test below.
                    讀材料購買指示(iBuyInstID);
                    StringBuilder tSQL = new StringBuilder();

                    tSQL.Append("UPDATE MaterialBuyInstruction SET ");
                    tSQL.Append("BuyInstPaid='" + mBuyInstPaid.ToString() + "', ");
                    // The payment number is rewritten along with the paid figure; a null
                    // sPaymentNo would throw at Replace.
                    tSQL.Append("PaymentNo= " + NVar.SQL_N + sPaymentNo.Replace("'", "''").Trim() + "', ");

                    // Paying 800 against a stored amount of 800 sets BuyPaymentDone to 1; paying
                    // 750 sets 0.
                    if (EShare.查有內容(EEnum.Table.MATERIAL_BUY_INSTRUCTION, iBuyInstID) && EVar.pmBuyInstAmount == mBuyInstPaid)
                    {
                        tSQL.Append("BuyPaymentDone='1' ");
                    }
                    else
                    {
                        tSQL.Append("BuyPaymentDone='0' ");
                    }
                    tSQL.Append("WHERE BuyInstID=" + iBuyInstID.ToString());

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show("BuyInstID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("BuyInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion


        #region 除材料購買指示
        /// <summary>
        /// 除材料購買指示
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 除材料購買指示(Int32 iBuyInstID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove Material Buying");
            NVar.SUCCESS = false;

            if (iBuyInstID != 0)
            {
                // Only content blocks removal.
                if (!EShare.查有內容(EEnum.Table.MATERIAL_BUY_INSTRUCTION, iBuyInstID))
                {
                    EVar.selQuery = "DELETE FROM MaterialBuyInstruction WHERE BuyInstID=" + iBuyInstID.ToString();

                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Material Buying") + " has content. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("BuyInstID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region 材料採銷項
        /// <summary>
        /// 訂立材料購買項目
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <param name="iMaterialID">材料ID</param>
        /// <param name="dBuyQuantity">購買量</param>
        /// <param name="mBuyCost">購買成本</param>
        /// <param name="mBuyFee">購買費用</param>
        /// <param name="cBuyCharge">購買費率</param>
        /// <param name="tBuyNote">購買備註</param>
        /// <param name="bShipToStock">直接入庫</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 積材料購買(Int32 iBuyInstID, Int32 iMaterialID, Decimal dBuyQuantity, Decimal mBuyCost, Decimal mBuyFee, Decimal cBuyCharge, string tBuyNote, Boolean bShipToStock, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Buy Item");
            EVar.piBuyID = -1;
            NVar.SUCCESS = false;

            if ((iBuyInstID > 0) && (iMaterialID > 0) && (dBuyQuantity > 0))
            {
                StringBuilder tSQL = new StringBuilder();
                // The merge key is the buy header, material, cost, fee, charge and ship-to-stock
                // flag. Unlike the purchase line key, it contains no date. The same material
                // bought once for stock and once not makes two lines.
                EVar.piBuyID = 取材料購買證_依材料成本詳情(iBuyInstID, iMaterialID, mBuyCost, mBuyFee, cBuyCharge, bShipToStock);
                if (EVar.piBuyID < 0)
                {
                    EVar.piBuyID = EShare.取下證(EEnum.Table.MATERIAL_BUY);
                    tSQL.Append("INSERT INTO MaterialBuy (BuyID, BuyInstID, MaterialID, BuyQuantity, BuyCost, BuyFee, BuyCharge, BuyNote, ShipToStock) VALUES ");

                    tSQL.Append("('" + EVar.piBuyID.ToString() + "', ");
                    tSQL.Append("'" + iBuyInstID.ToString() + "', ");
                    tSQL.Append("'" + iMaterialID.ToString() + "', ");
                    tSQL.Append("'" + dBuyQuantity.ToString() + "', ");
                    tSQL.Append("'" + mBuyCost.ToString() + "', ");
                    tSQL.Append("'" + mBuyFee.ToString() + "', ");
                    tSQL.Append("'" + cBuyCharge.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + tBuyNote.Replace("'", "''").Trim() + "', ");
                    tSQL.Append("'" + NConvert.翻是否為一零(bShipToStock) + "') ");
                }
                else
                {
                    tSQL.Append("UPDATE MaterialBuy SET ");
                    // The new quantity is the passed amount plus the stored one: 4 stored and 6
                    // added gives 10. The note and the other fields of the existing line stay as
                    // they were.
                    tSQL.Append("BuyQuantity='" + dBuyQuantity.ToString() + "' + (SELECT sum(BuyQuantity) FROM MaterialBuy WHERE BuyID=" + EVar.piBuyID.ToString() + ") ");
                    tSQL.Append("WHERE BuyID=" + EVar.piBuyID.ToString());
                }

                NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Buy Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 改材料購買
        /// </summary>
        /// <param name="iBuyID">購買ID</param>
        /// <param name="dBuyQuantity">購買量</param>
        /// <param name="mBuyCost">購買成本</param>
        /// <param name="mBuyFee">購買費用</param>
        /// <param name="cBuyCharge">購買費率</param>
        /// <param name="tBuyNote">購買備註</param>
        /// <param name="bShipToStock">直接入庫</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 改材料購買(Int32 iBuyID, Decimal dBuyQuantity, Decimal mBuyCost, Decimal mBuyFee, Decimal cBuyCharge, string tBuyNote, Boolean bShipToStock, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct MaterialBuy");
            NVar.SUCCESS = false;

            if ((iBuyID > 0) && (dBuyQuantity > 0))
            {
                if (EShare.查存在(EEnum.Table.MATERIAL_BUY, iBuyID))
                {
                    StringBuilder tSQL = new StringBuilder();
                    tSQL.Append("UPDATE MaterialBuy SET ");

                    // Every field except the header and the material is replaced, including
                    // ShipToStock. Warehouse rows linked to this BuyID are not touched here.
                    tSQL.Append("BuyQuantity='" + dBuyQuantity.ToString() + "', ");
                    tSQL.Append("BuyCost='" + mBuyCost.ToString() + "', ");
                    tSQL.Append("BuyFee='" + mBuyFee.ToString() + "', ");
                    tSQL.Append("BuyCharge='" + cBuyCharge.ToString() + "', ");
                    tSQL.Append("BuyNote= " + NVar.SQL_N + tBuyNote.Replace("'", "''").Trim() + "', ");

                    tSQL.Append("ShipToStock='" + NConvert.翻是否為一零(bShipToStock) + "' ");

                    tSQL.Append("WHERE BuyID=" + iBuyID.ToString());

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show("BuyID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Buy Quantity") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 刪材料購買
        /// </summary>
        /// <param name="iBuyID">購買ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 刪材料購買(Int32 iBuyID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete MaterialBuy");
            NVar.SUCCESS = false;

            if (iBuyID != 0)
            {
                // Only 0 is rejected, and Warehouse rows linked to this BuyID stay in place.
                EVar.selQuery = "DELETE FROM MaterialBuy WHERE BuyID=" + iBuyID.ToString();

                NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.ALL);
            }
            else
            {
                MessageBox.Show("BuyID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 取材料購買證_依材料成本詳情
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <param name="iMaterialID">材料ID</param>
        /// <param name="mBuyCost">購買成本</param>
        /// <param name="mBuyFee">購買費用</param>
        /// <param name="cBuyCharge">購買費率</param>
        /// <param name="bShipToStock">直接入庫</param>
        /// <returns></returns>
		public static Int32 取材料購買證_依材料成本詳情(Int32 iBuyInstID, Int32 iMaterialID, Decimal mBuyCost, Decimal mBuyFee, Decimal cBuyCharge, Boolean bShipToStock)
        {
			// Builds the lookup used by 積材料購買. -1 is passed as the value for no match, which that
			// method tests with < 0.
			StringBuilder tSQL = new StringBuilder();
				tSQL.Append("SELECT BuyID FROM MaterialBuy WHERE BuyInstID='" + iBuyInstID.ToString() + "' ");
				tSQL.Append("AND MaterialID='" + iMaterialID.ToString() + "' ");
				tSQL.Append("AND BuyCost='" + mBuyCost.ToString() + "' ");
				tSQL.Append("AND BuyFee='" + mBuyFee.ToString() + "' ");
				tSQL.Append("AND BuyCharge='" + cBuyCharge.ToString() + "' ");
				tSQL.Append("AND ShipToStock='" + NConvert.翻是否為一零(bShipToStock) + "' ");
			return NSQL.取算整數(Convert.ToString(tSQL), ESystem.譯句子("Get Buy Item ID"), -1);
        }


        #region 取材料購買指示與取得與算

        /// <summary>
        /// 取材料購買指示_最早直接入庫日
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <returns>最早直接入庫日</returns>
		public static DateTime 取材料購買指示_最早直接入庫日(Int32 iBuyInstID)
        {
            // Only lines flagged ShipToStock=1 are joined to Warehouse by BuyID.
            EVar.selQuery = "SELECT min(WarehouseDate) FROM MaterialBuy INNER JOIN Warehouse ON MaterialBuy.BuyID = Warehouse.BuyID WHERE ShipToStock=1 AND BuyInstID=" + iBuyInstID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Ship-To-Stock Date"), new DateTime(2078, 12, 31));
        }


        /// <summary>
        /// 取材料購買指示_最早付錢日
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <returns>最早付款日</returns>
		public static DateTime 取材料購買指示_最早付錢日(Int32 iBuyInstID)
        {
            EVar.selQuery = "SELECT min(FromTransactDate) FROM vInstalment_Transact WHERE BuyInstID=" + iBuyInstID.ToString();

            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Earliest Payment Date"), new DateTime(2078, 12, 31));
        }


        /// <summary>
        /// 選材料購買
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <returns>數據集</returns>
		public static DataSet 選材料購買(Int32 iBuyInstID)
        {
            EVar.selQuery = "SELECT BuyID, MaterialID, BuyQuantity, ShipToStock FROM MaterialBuy WHERE BuyInstID >0 AND BuyInstID=" + iBuyInstID.ToString();

            return NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Buy Item"));
        }
        #endregion

        #region 查材料購買指示

        /// <summary>
        /// 查材料購買指示_全有庫存
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <param name="iWarehouseOrgID">倉庫機構ID</param>
        /// <returns>材料購買指示存在與否</returns>
        public static Boolean 查材料購買指示_全有庫存(Int32 iBuyInstID, Int32 iWarehouseOrgID)
        {
        	// Finds tangible lines whose stock in the given organization is below the bought
        	// quantity, and returns 查有無's result as it is, so true means at least one short line
        	// was found. 查材料接收指示_全有庫存 negates the same kind of query, so the two methods' results
        	// point in opposite directions.
        	EVar.selQuery = " BuyInstID FROM vMaterialBuy_Warehouse WHERE IntangibleItem=0 AND MaterialStock < BuyQuantity AND BuyInstID=" + iBuyInstID.ToString() + " AND OrganizationID=" + iWarehouseOrgID.ToString();

			return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Material Buying have enough stock"), false);
        }
        #endregion


        #region 讀材料購買指示與讀材料購買
        /// <summary>
        /// 讀材料購買指示
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        public static void 讀材料購買指示(Int32 iBuyInstID)
        {
            // Same reset-then-read pattern as the other readers. A failed read leaves IDs of 0 or
            // -1, today's date, zero amounts and empty texts.
            EVar.piSupplierID = 0;
            EVar.piCurrencyID = -1;
            EVar.piPaymentID = -1;
            EVar.piShipID = -1;
            EVar.pyBuyDate = DateTime.Today;
            EVar.pcBuyTax = 0;
            EVar.pcBuyGST = 0;
            EVar.pmBuySurcharge = 0;
            EVar.pcBuyDiscount = 0;
            EVar.pmBuyInstAmount = 0;
            EVar.pmBuyInstPaid = 0;
            EVar.psBuyFrom = "";
            EVar.piReceptionOrgID = 0;
            EVar.piReceptionPerID = 0;
            EVar.psReceptionAttention = "";
            EVar.psReceptionOrganization = "";
            EVar.ptReceptionAddress = "";
            EVar.psPaymentNo = "";
            EVar.ptBuyRemark = "";
            EVar.pbBuyPaymentDone = false;
            EVar.pbUseQuoteCost = false;

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT SupplierID, CurrencyID, PaymentID, ShipID, BuyDate, BuyTax, BuyGST, BuySurcharge, BuyDiscount, BuyInstAmount, BuyInstPaid, BuyFrom, ReceptionOrgID, ReceptionPerID, ReceptionAttention, ReceptionOrganization, ReceptionAddress, PaymentNo, BuyRemark, BuyPaymentDone, UseQuoteCost FROM MaterialBuyInstruction WHERE BuyInstID >0 AND BuyInstID=" + iBuyInstID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Material Buy"));
            if (NVar.SUCCESS == true)
            {
                EVar.piSupplierID = Convert.ToInt32(drData["SupplierID"]);
                EVar.piCurrencyID = Convert.ToInt32(drData["CurrencyID"]);
                EVar.piPaymentID = Convert.ToInt32(drData["PaymentID"]);
                EVar.piShipID = Convert.ToInt32(drData["ShipID"]);
                EVar.pyBuyDate = Convert.ToDateTime(drData["BuyDate"]);
                EVar.pcBuyTax = Convert.ToDecimal(drData["BuyTax"]);
                EVar.pcBuyGST = Convert.ToDecimal(drData["BuyGST"]);
                EVar.pmBuySurcharge = Convert.ToDecimal(drData["BuySurcharge"]);
                EVar.pcBuyDiscount = Convert.ToDecimal(drData["BuyDiscount"]);
                EVar.pmBuyInstAmount = Convert.ToDecimal(drData["BuyInstAmount"]);
                EVar.pmBuyInstPaid = Convert.ToDecimal(drData["BuyInstPaid"]);
                EVar.psBuyFrom = Convert.ToString(drData["BuyFrom"]);
                EVar.piReceptionOrgID = Convert.ToInt32(drData["ReceptionOrgID"]);
                EVar.piReceptionPerID = Convert.ToInt32(drData["ReceptionPerID"]);
                EVar.psReceptionAttention = Convert.ToString(drData["ReceptionAttention"]);
                EVar.psReceptionOrganization = Convert.ToString(drData["ReceptionOrganization"]);
                EVar.ptReceptionAddress = Convert.ToString(drData["ReceptionAddress"]);
                EVar.psPaymentNo = Convert.ToString(drData["PaymentNo"]);
                EVar.ptBuyRemark = Convert.ToString(drData["BuyRemark"]);
                EVar.pbBuyPaymentDone = Convert.ToBoolean(drData["BuyPaymentDone"]);
                EVar.pbUseQuoteCost = Convert.ToBoolean(drData["UseQuoteCost"]);

                NVar.DATA_READ = true;
            }
        }


        /// <summary>
        /// 讀材料購買
        /// </summary>
        /// <param name="iBuyID">購買ID</param>
        public static void 讀材料購買(Int32 iBuyID)
        {
            // Replaces EVar.piBuyInstID and EVar.pbShipToStock, which the buy header writer and
            // 讀材料接收 also set.
            EVar.piBuyInstID = 0;
            EVar.piMaterialID = 0;
            EVar.pdBuyQuantity = 0;
            EVar.pmBuyCost = 0;
            EVar.pmBuyFee = 0;
            EVar.pcBuyCharge = 0;
            EVar.ptBuyNote = "";
            EVar.pbShipToStock = false;

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT BuyInstID, MaterialID, BuyQuantity, BuyCost, BuyFee, BuyCharge, BuyNote, ShipToStock FROM MaterialBuy WHERE BuyID >0 AND BuyID=" + iBuyID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Buy Item"));
            if (NVar.SUCCESS == true)
            {
                EVar.piBuyInstID = Convert.ToInt32(drData["BuyInstID"]);
                EVar.piMaterialID = Convert.ToInt32(drData["MaterialID"]);
                EVar.pdBuyQuantity = Convert.ToDecimal(drData["BuyQuantity"]);
                EVar.pmBuyCost = Convert.ToDecimal(drData["BuyCost"]);
                EVar.pmBuyFee = Convert.ToDecimal(drData["BuyFee"]);
                EVar.pcBuyCharge = Convert.ToDecimal(drData["BuyCharge"]);
                EVar.ptBuyNote = Convert.ToString(drData["BuyNote"]);
                EVar.pbShipToStock = Convert.ToBoolean(drData["ShipToStock"]);

                NVar.DATA_READ = true;
            }
        }


        /// <summary>
        /// 算材料購買指示_稅前小計
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <returns>材料購買指示稅前加總</returns>
		public static Decimal 算材料購買指示_稅前小計(Int32 iBuyInstID)
        {
            // Sums each line's BuyExtended from vMaterialBuy, before tax.
            EVar.selQuery = "SELECT sum(BuyExtended) AS TotalBuyExtendedSum FROM vMaterialBuy WHERE BuyInstID=" + iBuyInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Material Buying Extended Total"));
        }


        /// <summary>
        /// 算材料購買指示稅後小計
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <returns>材料購買指示稅後加總</returns>
		public static Decimal 算材料購買指示稅後小計(Int32 iBuyInstID)
        {
            // Applies the rates as fractions to each line. An extended amount of 200 with tax 0.05
            // and GST 0.07 contributes 200 × 1.12 = 224.
            EVar.selQuery = "SELECT sum(BuyExtended * (1 + BuyTax + BuyGST)) AS TotalBuyTaxedSum FROM vMaterialBuy WHERE BuyInstID=" + iBuyInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Material Buying taxed Total"));
        }


        /// <summary>
        /// 算材料購買指示_稅後總額
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <returns>材料購買指示總款</returns>
		public static Decimal 算材料購買指示_稅後總額(Int32 iBuyInstID)
        {
            // As with purchase orders, the surcharge is a header value repeated on every row, so
            // avg adds it once to the summed discounted amounts.
            EVar.selQuery = "SELECT sum(BuyDiscountSum) + avg(BuySurcharge) AS BuyInstAmount FROM vMaterialBuy WHERE BuyInstID=" + iBuyInstID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Material Buying Grand Total"));
        }
        #endregion
        #endregion
        #endregion

        #region 倉庫
        /// <summary>
        /// 增材料倉庫
        /// </summary>
        /// <param name="iMaterialID">材料ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="yWarehouseDate">倉庫管理日期</param>
        /// <param name="dMaterialIn">材料入庫</param>
        /// <param name="dMaterialOut">材料出庫</param>
        /// <param name="sWarehouseReference">倉庫參考</param>
        /// <param name="tWarehouseNote">倉庫備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 增材料倉庫(Int32 iMaterialID, Int32 EMPLOYEE_ID, Int32 ORGANIZATION_ID, DateTime yWarehouseDate, Decimal dMaterialIn, Decimal dMaterialOut, string sWarehouseReference, string tWarehouseNote, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // Records a stock movement that is not tied to a receipt or a purchase. ReceiveID and
            // BuyID are written as 0, which keeps the row apart from those 維材料倉庫_依直接入庫 finds by
            // those IDs.
            EVar.sPopTitle = ESystem.譯句子("Add Warehouse");
            EVar.piWarehouseID = -1;
            NVar.SUCCESS = false;

            if (iMaterialID > 0)
            {
                // Passes when either quantity is above zero; the other quantity is written as
                // given.
                if ((dMaterialIn > 0) || (dMaterialOut > 0))
                {
                    EVar.piWarehouseID = EShare.取下證(EEnum.Table.WAREHOUSE);
                    StringBuilder tSQL = new StringBuilder();

                    tSQL.Append("INSERT INTO Warehouse (WarehouseID, MaterialID, ReceiveID, BuyID, EmployeeID, OrganizationID, WarehouseDate, MaterialIn, MaterialOut, WarehouseReference, WarehouseNote) VALUES ");

                    tSQL.Append("('" + EVar.piWarehouseID.ToString() + "', ");
                    tSQL.Append("'" + iMaterialID.ToString() + "', ");
                    tSQL.Append("'0', '0', ");
                    tSQL.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    tSQL.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    tSQL.Append("'" + yWarehouseDate.Date.ToString("yyy-MM-dd") + "', ");
                    tSQL.Append("'" + dMaterialIn.ToString() + "', ");
                    tSQL.Append("'" + dMaterialOut.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + sWarehouseReference.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + tWarehouseNote.Replace("'", "''").Trim() + "') ");

                    NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Material In") + " and " + ESystem.譯整段句子("Material Out") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                // Reached when the material ID is not positive, with the same message as for the
                // quantities.
                MessageBox.Show(ESystem.譯整段句子("Material In") + " and " + ESystem.譯整段句子("Material Out") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 改材料倉庫
        /// </summary>
        /// <param name="iWarehouseID">倉庫管理ID</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="yWarehouseDate">倉庫管理日期</param>
        /// <param name="dMaterialIn">材料入庫</param>
        /// <param name="dMaterialOut">材料出庫</param>
        /// <param name="sWarehouseReference">倉庫參考</param>
        /// <param name="tWarehouseNote">倉庫備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 改材料倉庫(Int32 iWarehouseID, Int32 EMPLOYEE_ID, DateTime yWarehouseDate, Decimal dMaterialIn, Decimal dMaterialOut, string sWarehouseReference, string tWarehouseNote, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Warehouse");
            NVar.SUCCESS = false;

            if (iWarehouseID > 0)
            {
                if ((dMaterialIn > 0) || (dMaterialOut > 0))
                {
                    if (EShare.查存在(EEnum.Table.WAREHOUSE, iWarehouseID))
                    {
                        StringBuilder tSQL = new StringBuilder();
                        tSQL.Append("UPDATE Warehouse SET ");

                        // MaterialID, OrganizationID, ReceiveID and BuyID keep their stored
                        // values; only the movement details change.
                        tSQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                        tSQL.Append("WarehouseDate='" + yWarehouseDate.Date.ToString("yyy-MM-dd") + "', ");
                        tSQL.Append("MaterialIn='" + dMaterialIn.ToString() + "', ");
                        tSQL.Append("MaterialOut='" + dMaterialOut.ToString() + "', ");
                        tSQL.Append("WarehouseReference= " + NVar.SQL_N + sWarehouseReference.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("WarehouseNote= " + NVar.SQL_N + tWarehouseNote.Replace("'", "''").Trim() + "' ");

                        tSQL.Append("WHERE WarehouseID=" + iWarehouseID.ToString());

                        NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
                    }
                    else
                    {
                        MessageBox.Show("WarehouseID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Material In") + " and " + ESystem.譯整段句子("Material Out") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Material In") + " and " + ESystem.譯整段句子("Material Out") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 更改材料倉庫參考_依材料接收指示
        /// </summary>
        /// <param name="iReceiveInstID">收貨單指示ID</param>
        /// <param name="sReceiveNo">收貨編號</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 更改材料倉庫參考_依材料接收指示(Int32 iReceiveInstID, string sReceiveNo, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // Neither parameter is guarded. The reference is set on every Warehouse row linked to
            // a ship-to-stock receive line of this header, and nothing changes when there are no
            // such rows.
            EVar.sPopTitle = ESystem.譯句子("Correct Warehouse Reference By Receive No");
            NVar.SUCCESS = false;

            StringBuilder tSQL = new StringBuilder();
            tSQL.Append("UPDATE Warehouse SET ");
            tSQL.Append("WarehouseReference= " + NVar.SQL_N + sReceiveNo.Replace("'", "''").Trim() + "' ");
            tSQL.Append("WHERE ReceiveID IN (SELECT ReceiveID FROM MaterialReceive WHERE ShipToStock=1 AND ReceiveInstID=" + iReceiveInstID.ToString() + ") ");

            NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
        }


        /// <summary>
        /// 更改材料倉庫參考_依材料購買指示
        /// </summary>
        /// <param name="iBuyInstID">購買指示ID</param>
        /// <param name="sBuyNo">購買編號</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 更改材料倉庫參考_依材料購買指示(Int32 iBuyInstID, string sBuyNo, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            // Same as above, for Warehouse rows linked to the ship-to-stock lines of one buy
            // header.
            EVar.sPopTitle = ESystem.譯句子("Correct Warehouse Reference By Buying No");
            NVar.SUCCESS = false;

            StringBuilder tSQL = new StringBuilder();
            tSQL.Append("UPDATE Warehouse SET ");
            tSQL.Append("WarehouseReference= " + NVar.SQL_N + sBuyNo.Replace("'", "''").Trim() + "' ");
            tSQL.Append("WHERE BuyID IN (SELECT BuyID FROM MaterialBuy WHERE ShipToStock=1 AND BuyInstID=" + iBuyInstID.ToString() + ") ");

            NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
        }


        /// <summary>
        /// 維材料倉庫_依直接入庫
        /// </summary>
        /// <param name="iReceiveID">收貨單ID</param>
        /// <param name="iBuyID">購買ID</param>
        /// <param name="yWarehouseDate">倉庫管理日期</param>
        /// <param name="EMPLOYEE_ID">員工ID</param>
        /// <param name="iMaterialID">材料ID</param>
        /// <param name="ORGANIZATION_ID">機構ID</param>
        /// <param name="dMaterialIn">材料入庫</param>
        /// <param name="dMaterialOut">材料出庫</param>
        /// <param name="sWarehouseReference">倉庫參考</param>
        /// <param name="tWarehouseNote">倉庫備註</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 維材料倉庫_依直接入庫(Int32 iReceiveID, Int32 iBuyID, DateTime yWarehouseDate, Int32 EMPLOYEE_ID = 0, Int32 iMaterialID = 0, Int32 ORGANIZATION_ID = 0, Decimal dMaterialIn = 0, Decimal dMaterialOut = 0, string sWarehouseReference = "", string tWarehouseNote = "", NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Maintain Warehouse By Process ID");
            NVar.SUCCESS = false;

            // Passes when a receive or buy ID is positive together with a positive in or out
            // quantity, or whenever the material ID is 0. The second case lets a call with only a
            // receive or buy ID and no quantities reach the delete branch below. For example,
            // receive 12 with material 5 and both quantities 0 is refused, but with material 0 it
            // goes on.
            if (((iReceiveID > 0 | iBuyID > 0) && (dMaterialIn > 0 || dMaterialOut > 0)) || iMaterialID == 0)
            {
                StringBuilder tSQL = new StringBuilder();

                // Existence is looked up by the receive and buy ID pair, so the row to update or
                // delete is found by those IDs and not by WarehouseID.
                if (!EShare.查存在(EEnum.Table.WAREHOUSE, 0, "", "", iReceiveID, iBuyID))
                {
                    tSQL.Append("INSERT INTO Warehouse (WarehouseID, MaterialID, ReceiveID, BuyID, EmployeeID, OrganizationID, WarehouseDate, MaterialIn, MaterialOut, WarehouseReference, WarehouseNote) VALUES ");

                    // The new Warehouse ID is allocated inline and, unlike in 增材料倉庫, is not stored
                    // in EVar.piWarehouseID.
                    tSQL.Append("('" + EShare.取下證(EEnum.Table.WAREHOUSE).ToString() + "', ");
                    tSQL.Append("'" + iMaterialID.ToString() + "', ");
                    tSQL.Append("'" + iReceiveID.ToString() + "', ");
                    tSQL.Append("'" + iBuyID.ToString() + "', ");
                    tSQL.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    tSQL.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    tSQL.Append("'" + yWarehouseDate.Date.ToString("yyy-MM-dd") + "', ");
                    tSQL.Append("'" + dMaterialIn.ToString() + "', ");
                    tSQL.Append("'" + dMaterialOut.ToString() + "', ");
                    tSQL.Append(NVar.SQL_N + sWarehouseReference.Replace("'", "''").Trim() + "', ");
                    tSQL.Append(NVar.SQL_N + tWarehouseNote.Replace("'", "''").Trim() + "') ");
                }
                else
                {
                    // An existing row is updated when either quantity is positive, and deleted
                    // when both are zero or less.
                    if ((dMaterialIn > 0) || (dMaterialOut > 0))
                    {
                        tSQL.Append("UPDATE Warehouse SET ");

                        tSQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                        tSQL.Append("WarehouseDate='" + yWarehouseDate.Date.ToString("yyy-MM-dd") + "', ");
                        tSQL.Append("MaterialIn='" + dMaterialIn.ToString() + "', ");
                        tSQL.Append("MaterialOut='" + dMaterialOut.ToString() + "', ");
                        tSQL.Append("WarehouseReference= " + NVar.SQL_N + sWarehouseReference.Replace("'", "''").Trim() + "', ");
                        tSQL.Append("WarehouseNote= " + NVar.SQL_N + tWarehouseNote.Replace("'", "''").Trim() + "' ");
                    }
                    else
                    {
                        tSQL.Append("DELETE FROM Warehouse ");
                    }
                    // With exactly one of the two IDs positive, exactly one WHERE clause is
                    // appended, matching the row by receive ID or by buy ID.
                    if (iReceiveID > 0)
                    {
                        tSQL.Append("WHERE ReceiveID=" + iReceiveID.ToString());
                    }
                    if (iBuyID > 0)
                    {
                        tSQL.Append("WHERE BuyID=" + iBuyID.ToString());
                    }
                }

                NSQL.寫(Convert.ToString(tSQL), EVar.sPopTitle, NEnum.POP.ALL);
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Material In") + " and " + ESystem.譯整段句子("Material Out") + " MUST NOT Zero or negative.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }


        /// <summary>
        /// 刪材料倉庫
        /// </summary>
        /// <param name="iWarehouseID">材料倉庫ID</param>
        /// <param name="ePopMessage">是否顯示錯誤信息</param>
		public static void 刪材料倉庫(Int32 iWarehouseID, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Warehouse");
            NVar.SUCCESS = false;

            // Only 0 is rejected.
            if (iWarehouseID != 0)
            {
                EVar.selQuery = "DELETE FROM Warehouse WHERE WarehouseID=" + iWarehouseID.ToString();

                NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.ALL);
            }
            else
            {
                MessageBox.Show("WarehouseID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 取材料倉庫_直接入庫日
        /// </summary>
        /// <param name="iReceiveID">收貨單ID</param>
        /// <param name="iBuyID">購買ID</param>
        /// <returns>直接入庫日</returns>
        public static DateTime 取材料倉庫_直接入庫日(Int32 iReceiveID, Int32 iBuyID)
        {
            // Both IDs are matched together, so the call has to pass the same pair the row was
            // stored with, for example a receive ID with BuyID 0. DateTime.Today is passed as the
            // value for no result.
            EVar.selQuery = "SELECT WarehouseDate FROM Warehouse WHERE ReceiveID=" + iReceiveID.ToString() + " AND BuyID=" + iBuyID.ToString();
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get Ship-To-Stock Date"), DateTime.Today);
        }


        /// <summary>
        /// 算材料庫存
        /// </summary>
        /// <param name="iMaterialID">材料ID</param>
        /// <returns>材料庫存</returns>
		public static Decimal 算材料庫存(Int32 iMaterialID)
        {
            // Stock is total in minus total out over every row of the material, across all
            // organizations. In 100, out 30 and in 20 give 90.
            EVar.selQuery = "SELECT sum(MaterialIn - MaterialOut) FROM Warehouse WHERE MaterialID=" + iMaterialID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Warehouse Stock"));
        }


        /// <summary>
        /// 查材料倉庫有紀錄
        /// </summary>
        /// <param name="iMaterialID">材料ID</param>
        /// <returns>材料倉庫存在與否</returns>
        public static Boolean 查材料倉庫有紀錄(Int32 iMaterialID)
        {
            // True when the material has any Warehouse row at all, even if its quantities net to
            // zero.
            EVar.selQuery = " MaterialID FROM Warehouse WHERE MaterialID=" + iMaterialID.ToString();

            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Material in Warehouse"));
        }
        #endregion
    }
}
