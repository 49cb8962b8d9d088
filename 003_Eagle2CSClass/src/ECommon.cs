/*
 * Builds and runs the SQL text that adds, changes, cancels and reads rows in the Voucher,
 * Remittance, Transact and Instalment tables, and totals instalment amounts in one chosen
 * currency. Each write method sets a popup title and clears the shared NVar.SUCCESS flag, plus
 * NVar.EXIST for the add methods. It then checks its inputs, checks existence through EShare, and
 * hands one statement to NSQL.寫; when a check fails it shows a MessageBox instead. Results come
 * back through shared static fields rather than return values: new or found IDs go into
 * EVar.piVoucherID, EVar.piRemitID, EVar.piTransactID or EVar.piInstalmentID, and 讀憑單 fills the
 * EVar voucher fields. Callers must read those fields and flags right after the call, before
 * another method in this class overwrites them.
 */
using CalvaFen;
using System;
using System.ComponentModel;
using System.Data;
using System.Text;
using System.Windows.Forms;

namespace Eagle2CSClass
{
    /// <summary>
    /// Holds no state of its own; everything lives in EVar and NVar, so consecutive calls share
    /// EVar.selQuery and EVar.sPopTitle, and each call replaces what the previous one left there.
    /// </summary>
    public static class ECommon
    {
        #region Voucher Add
        /// <summary>
        /// Inserts one voucher row only when iTransactID is positive, the voucher number is not
        /// blank and EShare.取證 finds no voucher with that number. After an insert, EVar.piVoucherID
        /// holds the ID from EShare.取下證. When the number already exists, it holds the found ID
        /// instead; with POP.NO or POP.HIDE only NVar.EXIST is set, and otherwise the duplicate
        /// message is shown. When validation fails, a message is shown and EVar.piVoucherID stays
        /// -1.
        /// </summary>
        public static void 增憑單(int iTransactID, int EMPLOYEE_ID, int ORGANIZATION_ID, DateTime yVoucherDate, string sVoucherNo, int iVoucherPerID, string sVoucherAttention, string sVoucherTo, string tVoucherAddress, string tVoucherNote, bool bIsReceipt, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 儲存憑單
            EVar.sPopTitle = ESystem.譯句子("Add Voucher");
            // -1 stays in place when validation fails, so callers can tell that no voucher was
            // found or created.
            EVar.piVoucherID = -1;
            // Both flags are cleared first, so a true value left by an earlier call cannot be
            // mistaken for this call's outcome.
            NVar.EXIST = false;
            NVar.SUCCESS = false;

            // Both conditions share one else branch, so a zero transaction ID with a filled-in
            // number still shows the "MUST NOT Blank" message about the number.
            if (iTransactID > 0 && string.IsNullOrWhiteSpace(sVoucherNo) == false)
            {
                // 必須填 Transaction 和 Receipt No.
                EVar.piVoucherID = EShare.取證(EEnum.Table.VOUCHER, sVoucherNo);
                // A negative ID from EShare.取證 is read as "no voucher with this number"; zero or
                // above means it exists and nothing is written.
                if (EVar.piVoucherID < 0)
                {
                    // sVoucherNo 不存在，才可新增。
                    EVar.piVoucherID = EShare.取下證(EEnum.Table.VOUCHER);
                    StringBuilder SQL = new StringBuilder();
                    SQL.Append("INSERT INTO Voucher (VoucherID, TransactID, EmployeeID, OrganizationID, VoucherDate, VoucherNo, VoucherPerID, VoucherAttention, VoucherTo, VoucherAddress, VoucherNote, IsReceipt) VALUES ");
                    // Numeric IDs are written inside quotes like text, and each piece ends with
                    // "', " so the next value follows the comma.
                    SQL.Append("('" + EVar.piVoucherID.ToString() + "', ");
                    SQL.Append("'" + iTransactID.ToString() + "', ");
                    SQL.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    SQL.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    // Only the date part is written, formatted year-month-day, so the time portion
                    // of yVoucherDate never reaches the row.
                    SQL.Append("'" + yVoucherDate.Date.ToString("yyy-MM-dd") + "', ");
                    // NVar.SQL_N opens the string literal that the trailing "'" closes. Replace
                    // doubles each single quote, so text such as it's becomes it''s and stays
                    // inside the literal, and Trim drops the outer spaces. The blank check keeps
                    // sVoucherNo non-null, but the four text parameters below have no such check
                    // and must not be null, or Replace throws NullReferenceException.
                    SQL.Append(NVar.SQL_N + sVoucherNo.Replace("'", "''").Trim() + "', ");
                    SQL.Append("'" + iVoucherPerID.ToString() + "', ");
                    SQL.Append(NVar.SQL_N + sVoucherAttention.Replace("'", "''").Trim() + "', ");
                    SQL.Append(NVar.SQL_N + sVoucherTo.Replace("'", "''").Trim() + "', ");
                    SQL.Append(NVar.SQL_N + tVoucherAddress.Replace("'", "''").Trim() + "', ");
                    SQL.Append(NVar.SQL_N + tVoucherNote.Replace("'", "''").Trim() + "', ");
                    // NConvert.翻是否為一零 turns the flag into the text stored in IsReceipt; the same
                    // helper writes every bool column in this class.
                    SQL.Append("'" + NConvert.翻是否為一零(bIsReceipt) + "')");
                    // NSQL.寫 gets the finished statement and the popup title; this method does not
                    // inspect the outcome, so callers read NVar.SUCCESS themselves.
                    NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
                }
                else
                {
                    // Only POP.NO and POP.HIDE suppress the duplicate message; any other value,
                    // including the default POP.SHOW, shows it and leaves NVar.EXIST false.
                    if (ePopMessage == NEnum.POP.NO || ePopMessage == NEnum.POP.HIDE)
                        NVar.EXIST = true;
                    else
                    {
                        // bIsReceipt only picks the wording of the message; the lookup above
                        // searches the VOUCHER table either way.
                        if (bIsReceipt)
                            MessageBox.Show(ESystem.譯整段句子("Receipt No") + " '" + sVoucherNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                        else
                            MessageBox.Show(ESystem.譯整段句子("Payment Voucher No") + " '" + sVoucherNo + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                // The same wording split applies when the number is blank or the transaction ID is
                // not positive.
                if (bIsReceipt)
                    MessageBox.Show(ESystem.譯整段句子("Receipt No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                else
                    MessageBox.Show(ESystem.譯整段句子("Payment Voucher No") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region Voucher Correct
        /// <summary>
        /// Rewrites the editable fields of an existing voucher and leaves VoucherNo, TransactID,
        /// OrganizationID and IsReceipt as they are. It needs a positive ID that EShare.查存在
        /// confirms; otherwise a message names the failed check and nothing is written.
        /// EVar.piVoucherID is not touched, so it still holds whatever an earlier call left there.
        /// </summary>
        public static void 改憑單(int iVoucherID, int EMPLOYEE_ID, DateTime yVoucherDate, int iVoucherPerID, string sVoucherAttention, string sVoucherTo, string tVoucherAddress, string tVoucherNote, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 儲存憑單修改
            EVar.sPopTitle = ESystem.譯句子("Correct Voucher");
            // Only SUCCESS is cleared here; this method never sets NVar.EXIST.
            NVar.SUCCESS = false;

            // Zero and negative IDs both end at the "MUST NOT Zero" message.
            if (iVoucherID > 0)
            {
                if (EShare.查存在(EEnum.Table.VOUCHER, iVoucherID))
                {
                    StringBuilder SQL = new StringBuilder();
                    SQL.Append("UPDATE Voucher SET ");
                    SQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                    // As in 增憑單, only the date part is stored.
                    SQL.Append("VoucherDate='" + yVoucherDate.Date.ToString("yyy-MM-dd") + "', ");
                    SQL.Append("VoucherPerID='" + iVoucherPerID.ToString() + "', ");
                    // Each text column is written as SQL_N, then the quote-doubled and trimmed
                    // text, then "'", so none of the string parameters may be null.
                    SQL.Append("VoucherAttention= " + NVar.SQL_N + sVoucherAttention.Replace("'", "''").Trim() + "', ");
                    SQL.Append("VoucherTo= " + NVar.SQL_N + sVoucherTo.Replace("'", "''").Trim() + "', ");
                    SQL.Append("VoucherAddress= " + NVar.SQL_N + tVoucherAddress.Replace("'", "''").Trim() + "', ");
                    // The last assignment ends with a space instead of a comma so that the WHERE
                    // clause appended next forms valid SQL.
                    SQL.Append("VoucherNote= " + NVar.SQL_N + tVoucherNote.Replace("'", "''").Trim() + "' ");
                    SQL.Append("WHERE VoucherID=" + iVoucherID.ToString());
                    NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
                }
                else
                    MessageBox.Show("VoucherID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else
                MessageBox.Show("VoucherID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>
        /// Sets only the VoucherPrint flag of an existing voucher, with the same positive-ID and
        /// existence checks as 改憑單. 讀憑單 reads this flag back into EVar.pbVoucherPrint.
        /// </summary>
        public static void 改憑單_已列印(int iVoucherID, bool bVoucherPrint, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 儲存憑單修改
            EVar.sPopTitle = ESystem.譯句子("Correct Voucher");
            NVar.SUCCESS = false;

            if (iVoucherID > 0)
            {
                if (EShare.查存在(EEnum.Table.VOUCHER, iVoucherID))
                {
                    StringBuilder SQL = new StringBuilder();
                    SQL.Append("UPDATE Voucher SET ");
                    // The flag is the only column changed, so the other voucher fields and their
                    // text keep their current values.
                    SQL.Append("VoucherPrint='" + NConvert.翻是否為一零(bVoucherPrint) + "' ");
                    SQL.Append("WHERE VoucherID=" + iVoucherID.ToString());
                    NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
                }
                else
                    MessageBox.Show("VoucherID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else
                MessageBox.Show("VoucherID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion

        #region Voucher Delete
        /// <summary>
        /// Removes a voucher outright only when it is the organization's last one; any other
        /// voucher is kept but detached and marked cancelled. For example, if EShare.取最後證_依組織
        /// returns 57, deleting 57 runs DELETE. Deleting 55 instead runs the UPDATE that sets
        /// TransactID to 0 and writes "** CANCELLED **" into VoucherTo and VoucherNote.
        /// </summary>
        public static void 刪憑單(int iVoucherID, int ORGANIZATION_ID, bool bIsReceipt, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 儲存憑單
            EVar.sPopTitle = ESystem.譯句子("Delete Voucher");
            NVar.SUCCESS = false;

            // The test is != 0, so a negative ID passes and reaches the lookup below.
            if (iVoucherID != 0)
            {
                int iLast = 0;
                // bIsReceipt chooses whether the last ID is looked up under RECEIPT or VOUCHER;
                // both branches then act on the Voucher table.
                if (bIsReceipt)
                    iLast = EShare.取最後證_依組織(EEnum.Table.RECEIPT, ORGANIZATION_ID);
                else
                    iLast =EShare.取最後證_依組織(EEnum.Table.VOUCHER, ORGANIZATION_ID);

                StringBuilder selQuery = new StringBuilder();
                // Only an exact match with the last ID takes the DELETE path; every other ID,
                // including one that matches no row, takes the UPDATE path.
                if (iVoucherID == iLast)
                    selQuery.Append("DELETE FROM Voucher WHERE VoucherID=" + iVoucherID.ToString());
                else
                {
                    selQuery.Append("UPDATE Voucher SET ");
                    // With TransactID set to 0, 查交易_已憑單 no longer finds this voucher for its
                    // former transaction, while VoucherNo and VoucherDate stay on the row.
                    selQuery.Append("TransactID='0', ");
                    selQuery.Append("VoucherAttention='', ");
                    selQuery.Append("VoucherTo='** CANCELLED **', ");
                    selQuery.Append("VoucherAddress='', ");
                    selQuery.Append("VoucherNote='** CANCELLED **' ");
                    selQuery.Append("WHERE VoucherID=" + iVoucherID.ToString());
                }
                // One write serves both branches, since selQuery holds either the DELETE or the
                // UPDATE.
                NSQL.寫(Convert.ToString(selQuery), EVar.sPopTitle);
            }
            else
                MessageBox.Show("VoucherID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion

        #region Voucher Read Data
        /// <summary>
        /// Loads one voucher into the EVar voucher fields and sets NVar.DATA_READ to true only when
        /// the read succeeds. Every field is reset first, so a failed or empty read leaves
        /// TransactID 0, today's date, empty strings and a false print flag rather than values from
        /// the previous voucher.
        /// </summary>
        public static void 讀憑單(int iVoucherID)
        {
            // read Transact
            EVar.piTransactID = 0;
            EVar.pyVoucherDate = DateTime.Today;
            EVar.psVoucherNo = "";
            EVar.psVoucherAttention = "";
            EVar.psVoucherTo = "";
            EVar.ptVoucherAddress = "";
            EVar.ptVoucherNote = "";
            EVar.pbVoucherPrint = false;
            NVar.DATA_READ = false;

            // "VoucherID >0" makes a zero or negative argument match no row, so the defaults above
            // remain.
            EVar.selQuery = "SELECT TransactID, VoucherDate, VoucherNo, VoucherAttention, VoucherTo, VoucherAddress, VoucherNote, VoucherPrint FROM Voucher WHERE VoucherID >0 AND VoucherID=" + iVoucherID.ToString();
            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Voucher"));
            // SUCCESS is read as set by NSQL.讀數據行. The row drData is only used when the read reports
            // success.
            if (NVar.SUCCESS)
            {
                // Convert.ToInt32, ToDateTime and ToBoolean throw on DBNull, so these columns must
                // hold values whenever SUCCESS is true; Convert.ToString turns DBNull into an
                // empty string.
                EVar.piTransactID = Convert.ToInt32(drData["TransactID"]);
                EVar.pyVoucherDate = Convert.ToDateTime(drData["VoucherDate"]);
                EVar.psVoucherNo = Convert.ToString(drData["VoucherNo"]);
                EVar.psVoucherAttention = Convert.ToString(drData["VoucherAttention"]);
                EVar.psVoucherTo = Convert.ToString(drData["VoucherTo"]);
                EVar.ptVoucherAddress = Convert.ToString(drData["VoucherAddress"]);
                EVar.ptVoucherNote = Convert.ToString(drData["VoucherNote"]);
                // The bool conversion reads back the text written by 改憑單_已列印 through
                // NConvert.翻是否為一零.
                EVar.pbVoucherPrint = Convert.ToBoolean(drData["VoucherPrint"]);
                NVar.DATA_READ = true;
            }
        }
        #endregion

        #region Voucher Search
        /// <summary>
        /// Returns whether any voucher points at the given transaction, or at either of two
        /// transactions when iToTransactID is non-zero. With iToTransactID left at 0, only
        /// iFromTransactID is checked; (12, 13) asks about TransactID 12 OR 13.
        /// </summary>
        public static bool 查交易_已憑單(int iFromTransactID, int iToTransactID = 0)
        {
            // The fragment starts after the SELECT keyword, the same shape that every call to
            // NSQL.查有無 in this class passes.
            if (iToTransactID == 0)
                EVar.selQuery = " VoucherID FROM Voucher WHERE TransactID=" + iFromTransactID.ToString();
            else
                EVar.selQuery = " VoucherID FROM Voucher WHERE TransactID=" + iFromTransactID.ToString() + " OR TransactID=" + iToTransactID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Transaction has Voucher"));
        }
        #endregion

        #region Remittance Maintain
        /// <summary>
        /// Saves a remittance link between two transactions. It inserts a row when EShare.取證 finds
        /// none for the pair and otherwise updates the found row in place. Unlike 增匯款, an existing
        /// pair is not treated as an error: its note is overwritten and EVar.piRemitID keeps the
        /// found ID.
        /// </summary>
        public static void 維匯款(int iFromTransactID, int iToTransactID, string sRemitNote, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 儲存匯款
            EVar.sPopTitle = ESystem.譯句子("Maintain Remittance");
            EVar.piRemitID = -1;
            NVar.SUCCESS = false;

            // Both IDs must be positive; one message covers either being zero or negative.
            if (iFromTransactID > 0 && iToTransactID > 0)
            {
                // 必須填 FromTransactID 和 ToTransactID
                StringBuilder SQL = new StringBuilder();
                // Empty strings fill the text key arguments, so the lookup goes by the transaction
                // pair alone.
                EVar.piRemitID = EShare.取證(EEnum.Table.REMITTANCE, "", "", iFromTransactID, iToTransactID);
                if (EVar.piRemitID < 0)
                {
                    // A new ID is taken only on the insert path; the update path reuses the found
                    // ID.
                    EVar.piRemitID = EShare.取下證(EEnum.Table.REMITTANCE);
                    SQL.Append("INSERT INTO Remittance (RemitID, FromTransactID, ToTransactID, RemitNote) VALUES ");
                    SQL.Append("('" + EVar.piRemitID.ToString() + "', ");
                    SQL.Append("'" + iFromTransactID.ToString() + "', ");
                    SQL.Append("'" + iToTransactID.ToString() + "', ");
                    SQL.Append(NVar.SQL_N + sRemitNote.Replace("'", "''").Trim() + "')");
                }
                else
                {
                    // EVar.piRemitID >=0 表示已存在，新增時，仍更新
                    SQL.Append("UPDATE Remittance SET ");
                    // The pair is written back with the same values it was matched on, so in
                    // practice the note is the only column that changes.
                    SQL.Append("FromTransactID='" + iFromTransactID.ToString() + "', ");
                    SQL.Append("ToTransactID='" + iToTransactID.ToString() + "', ");
                    SQL.Append("RemitNote= " + NVar.SQL_N + sRemitNote.Replace("'", "''").Trim() + "' ");
                    SQL.Append("WHERE RemitID=" + EVar.piRemitID.ToString());
                }
                // One write serves both branches, since SQL holds either the INSERT or the UPDATE.
                NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
            }
            else
                MessageBox.Show("FromTransactID and ToTransactID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>
        /// Inserts a remittance only when the transaction pair has no row yet. On a duplicate,
        /// nothing is written and EVar.piRemitID keeps the found ID; with POP.NO or POP.HIDE only
        /// NVar.EXIST is set, and otherwise "Remittance existed" is shown. For insert-or-update
        /// behaviour, see 維匯款.
        /// </summary>
        public static void 增匯款(int iFromTransactID, int iToTransactID, string sRemitNote, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Remittance");
            EVar.piRemitID = -1;
            NVar.EXIST = false;
            NVar.SUCCESS = false;

            if (iFromTransactID > 0 && iToTransactID > 0)
            {
                EVar.piRemitID = EShare.取證(EEnum.Table.REMITTANCE, "", "", iFromTransactID, iToTransactID);
                if (EVar.piRemitID < 0)
                {
                    // 交易與支付期不存在，才可新增。
                    EVar.piRemitID = EShare.取下證(EEnum.Table.REMITTANCE);
                    StringBuilder SQL = new StringBuilder();
                    SQL.Append("INSERT INTO Remittance (RemitID, FromTransactID, ToTransactID, RemitNote) VALUES ");
                    SQL.Append("('" + EVar.piRemitID.ToString() + "', ");
                    SQL.Append("'" + iFromTransactID.ToString() + "', ");
                    SQL.Append("'" + iToTransactID.ToString() + "', ");
                    SQL.Append(NVar.SQL_N + sRemitNote.Replace("'", "''").Trim() + "')");
                    NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
                }
                else
                {
                    // As in the other add methods, only POP.NO and POP.HIDE turn the duplicate
                    // message into the NVar.EXIST flag.
                    if (ePopMessage == NEnum.POP.NO || ePopMessage == NEnum.POP.HIDE)
                        NVar.EXIST = true;
                    else
                        MessageBox.Show(ESystem.譯整段句子("Remittance") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
                MessageBox.Show("FromTransactID and ToTransactID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>
        /// Changes the transaction pair and note of an existing remittance after two checks: the
        /// RemitID must exist, and EShare.查存在 for the new pair must report false. If the second
        /// check reports true, "Remittance existed" is shown and nothing is written. A non-positive
        /// RemitID falls into the same "MUST NOT Zero" message as the transaction IDs.
        /// </summary>
        public static void 改匯款(int iRemitID, int iFromTransactID, int iToTransactID, string sRemitNote, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 儲存經修改支付期
            EVar.sPopTitle = ESystem.譯句子("Correct Remittance");
            NVar.SUCCESS = false;

            // All three IDs must be positive; the message names only the two transaction IDs.
            if (iRemitID > 0 && iFromTransactID > 0 && iToTransactID > 0)
            {
                if (EShare.查存在(EEnum.Table.REMITTANCE, iRemitID))
                {
                    // iRemitID is passed together with the new pair, and this check's result alone
                    // decides whether the update runs.
                    if (EShare.查存在(EEnum.Table.REMITTANCE, iRemitID, "", "", iFromTransactID, iToTransactID) == false)
                    {
                        // FromTransactID 與 ToTransactID 不存在 REMITTANCE 才可修改
                        StringBuilder SQL = new StringBuilder();
                        SQL.Append("UPDATE Remittance SET ");
                        SQL.Append("FromTransactID='" + iFromTransactID.ToString() + "', ");
                        SQL.Append("ToTransactID='" + iToTransactID.ToString() + "', ");
                        SQL.Append("RemitNote= " + NVar.SQL_N + sRemitNote.Replace("'", "''").Trim() + "' ");
                        SQL.Append("WHERE RemitID=" + iRemitID.ToString());
                        NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
                    }
                    else
                        MessageBox.Show(ESystem.譯整段句子("Remittance") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                    MessageBox.Show("RemitID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else
                MessageBox.Show("FromTransactID and ToTransactID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>
        /// Deletes one remittance by ID without an existence check, so a non-zero ID that matches
        /// nothing is still sent to NSQL.寫. The statement stays in EVar.selQuery until another
        /// method replaces it.
        /// </summary>
        public static void 刪匯款(int iRemitID, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 刪匯款
            EVar.sPopTitle = ESystem.譯句子("Delete Remittance");
            NVar.SUCCESS = false;

            if (iRemitID != 0)
            {
                EVar.selQuery = "DELETE FROM Remittance WHERE RemitID=" + iRemitID.ToString();
                NSQL.寫(EVar.selQuery, EVar.sPopTitle);
            }
            else
                MessageBox.Show("RemitID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>
        /// Returns true when any remittance has this transaction as its target. It also overwrites
        /// EVar.selQuery, which matters when 查交易_其他程式產生 calls it.
        /// </summary>
        public static bool 查交易_是匯款至(int iToTransactID)
        {
            EVar.selQuery = " * FROM Remittance WHERE ToTransactID=" + iToTransactID.ToString();
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Transaction is from Remittance"));
        }
        #endregion

        #region Transaction Add
        /// <summary>
        /// Saves a cheque transaction. It updates the row found by 取最近支票交易證, which matches the same
        /// account, number and ChequeOut within 15 days either side, or inserts a new row if none
        /// is found. A number, a description and a positive debit or credit are all required, and
        /// every missing item shows the same combined message. Both the System and the Transact
        /// amount columns receive the same debit and credit.
        /// </summary>
        public static void 維支票交易(int iAccountID, int iCompanyID, int iPersonID, int EMPLOYEE_ID, DateTime yTransactDate, string sTransactNo, string sTransactDescription, decimal mTransactDebit, decimal mTransactCredit, string tTransactNote, bool bChequeOut, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 儲存交易
            EVar.sPopTitle = ESystem.譯句子("Maintain Transaction");
            EVar.piTransactID = -1;
            NVar.SUCCESS = false;

            // The message is built once up front because the three nested checks share it.
            string sBlankMessage = ESystem.譯整段句子("Transaction No") + ", " + ESystem.譯整段句子("Debit") + ", " + ESystem.譯整段句子("Credit") + " and " + ESystem.譯整段句子("Description") + " MUST NOT Blank or Zero.";
            if (string.IsNullOrWhiteSpace(sTransactNo) == false)
            {
                // At least one side must be above zero: debit 0 with credit 250 passes, while 0
                // and 0, or two negative amounts, fail.
                if (mTransactDebit > 0 || mTransactCredit > 0)
                {
                    if (string.IsNullOrWhiteSpace(sTransactDescription) == false)
                    {
                        StringBuilder SQL = new StringBuilder();
                        // Uses the default 15-day window; a negative result means no match and
                        // leads to the insert branch.
                        EVar.piTransactID = 取最近支票交易證(iAccountID, yTransactDate, sTransactNo, bChequeOut);
                        if (EVar.piTransactID < 0)
                        {
                            EVar.piTransactID = EShare.取下證(EEnum.Table.TRANSACT);
                            SQL.Append("INSERT INTO Transact (TransactID, AccountID, CompanyID, PersonID, EmployeeID, TransactDate, TransactNo, TransactDescription, SystemDebit, SystemCredit, TransactDebit, TransactCredit, TransactNote, ChequeOut) VALUES ");
                            SQL.Append("('" + EVar.piTransactID.ToString() + "', ");
                            SQL.Append("'" + iAccountID.ToString() + "', ");
                            SQL.Append("'" + iCompanyID.ToString() + "', ");
                            SQL.Append("'" + iPersonID.ToString() + "', ");
                            SQL.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                            SQL.Append("'" + yTransactDate.Date.ToString("yyy-MM-dd") + "', ");
                            SQL.Append(NVar.SQL_N + sTransactNo.Replace("'", "''").Trim() + "', ");
                            SQL.Append(NVar.SQL_N + sTransactDescription.Replace("'", "''").Trim() + "', ");
                            SQL.Append("'" + mTransactDebit.ToString() + "', ");
                            SQL.Append("'" + mTransactCredit.ToString() + "', ");
                            // The System and Transact columns get identical values here, unlike
                            // 增交易, which takes them as separate arguments.
                            SQL.Append("'" + mTransactDebit.ToString() + "', ");
                            SQL.Append("'" + mTransactCredit.ToString() + "', ");
                            SQL.Append(NVar.SQL_N + tTransactNote.Replace("'", "''").Trim() + "', ");
                            SQL.Append("'" + NConvert.翻是否為一零(bChequeOut) + "')");
                        }
                        else
                        {
                            // The update leaves AccountID, TransactNo and ChequeOut unchanged
                            // because those are the values the lookup matched on.
                            SQL.Append("UPDATE Transact SET ");
                            SQL.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                            SQL.Append("PersonID='" + iPersonID.ToString() + "', ");
                            SQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                            SQL.Append("TransactDate='" + yTransactDate.Date.ToString("yyy-MM-dd") + "', ");
                            SQL.Append("TransactDescription= " + NVar.SQL_N + sTransactDescription.Replace("'", "''").Trim() + "', ");
                            SQL.Append("SystemDebit='" + mTransactDebit.ToString() + "', ");
                            SQL.Append("SystemCredit='" + mTransactCredit.ToString() + "', ");
                            SQL.Append("TransactDebit='" + mTransactDebit.ToString() + "', ");
                            SQL.Append("TransactCredit='" + mTransactCredit.ToString() + "', ");
                            SQL.Append("TransactNote= " + NVar.SQL_N + tTransactNote.Replace("'", "''").Trim() + "' ");
                            SQL.Append("WHERE TransactID=" + EVar.piTransactID.ToString());
                        }
                        NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
                        // After a failed insert, the reserved ID goes back to -1 so callers do not
                        // treat it as a saved row. After a failed update, the found ID is kept
                        // because that row still exists.
                        if (!NVar.SUCCESS && SQL.ToString().StartsWith("INSERT")) EVar.piTransactID = -1;
                    }
                    else
                        MessageBox.Show(sBlankMessage, EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                    MessageBox.Show(sBlankMessage, EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else
                MessageBox.Show(sBlankMessage, EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion

        #region Transaction Correct
        /// <summary>
        /// Cancels an existing transaction by zeroing CompanyID, PersonID and all four amount
        /// columns and replacing the description and note. The account, date, number and ChequeOut
        /// are kept. Because the row keeps its ID and ChequeOut value, 取下支票號碼 still reads its
        /// number when it is the account's latest cheque.
        /// </summary>
        public static void 改支票交易_取消(int iTransactID, int EMPLOYEE_ID, string sTransactDescription, string tTransactNote, NEnum.POP ePopMessage= NEnum.POP.SHOW)
        {
            // for button 取消最後支票
            EVar.sPopTitle = ESystem.譯句子("Correct Transact");
            NVar.SUCCESS = false;

            // A positive ID and a non-blank description are both required, though the message
            // mentions only the description.
            if (iTransactID > 0 && string.IsNullOrWhiteSpace(sTransactDescription) == false)
            {
                if (EShare.查存在(EEnum.Table.TRANSACT, iTransactID))
                {
                    StringBuilder SQL = new StringBuilder();
                    SQL.Append("UPDATE Transact SET ");
                    SQL.Append("CompanyID='0', ");
                    SQL.Append("PersonID='0', ");
                    SQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                    SQL.Append("TransactDescription='" + sTransactDescription.Replace("'", "''").Trim() + "', ");
                    SQL.Append("SystemDebit='0', ");
                    SQL.Append("SystemCredit='0', ");
                    SQL.Append("TransactDebit='0', ");
                    SQL.Append("TransactCredit='0', ");
                    SQL.Append("TransactNote= " + NVar.SQL_N + tTransactNote.Replace("'", "''").Trim() + "' ");
                    SQL.Append("WHERE TransactID=" + iTransactID.ToString());
                    NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
                }
                else
                    MessageBox.Show("TransactID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else
                MessageBox.Show(ESystem.譯整段句子("Description") + " MUST NOT Blank or Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>
        /// Always inserts a new transaction with a fresh ID from EShare.取下證 and performs no
        /// duplicate lookup, so calling it twice writes two rows. System and Transact amounts are
        /// passed separately, and bContra fills the Contra column. It needs a positive account ID
        /// plus a non-blank number and description, although the message names only the last two.
        /// </summary>
        public static void 增交易(int iAccountID, int iCompanyID, int iPersonID, int EMPLOYEE_ID, DateTime yTransactDate, string sTransactNo, string sTransactDescription, decimal mSystemDebit, decimal mSystemCredit, decimal mTransactDebit, decimal mTransactCredit, string tTransactNote, bool bContra, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button Ok
            EVar.sPopTitle = ESystem.譯句子("Add Transaction");
            EVar.piTransactID = -1;
            NVar.EXIST = false;
            NVar.SUCCESS = false;

            if (iAccountID > 0 && string.IsNullOrWhiteSpace(sTransactNo) == false && string.IsNullOrWhiteSpace(sTransactDescription) == false)
            {
                // The ID is reserved before the write, and EVar.piTransactID keeps it even if the
                // write fails, unlike the insert path of 維支票交易.
                EVar.piTransactID = EShare.取下證(EEnum.Table.TRANSACT);
                StringBuilder SQL = new StringBuilder();
                SQL.Append("INSERT INTO Transact (TransactID, AccountID, CompanyID, PersonID, EmployeeID, TransactDate, TransactNo, TransactDescription, SystemDebit, SystemCredit, TransactDebit, TransactCredit, TransactNote, Contra) VALUES ");
                SQL.Append("('" + EVar.piTransactID.ToString() + "', ");
                SQL.Append("'" + iAccountID.ToString() + "', ");
                SQL.Append("'" + iCompanyID.ToString() + "', ");
                SQL.Append("'" + iPersonID.ToString() + "', ");
                SQL.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                SQL.Append("'" + yTransactDate.Date.ToString("yyy-MM-dd") + "', ");
                SQL.Append(NVar.SQL_N + sTransactNo.Replace("'", "''").Trim() + "', ");
                SQL.Append(NVar.SQL_N + sTransactDescription.Replace("'", "''").Trim() + "', ");
                SQL.Append("'" + mSystemDebit.ToString() + "', ");
                SQL.Append("'" + mSystemCredit.ToString() + "', ");
                SQL.Append("'" + mTransactDebit.ToString() + "', ");
                SQL.Append("'" + mTransactCredit.ToString() + "', ");
                SQL.Append(NVar.SQL_N + tTransactNote.Replace("'", "''").Trim() + "', ");
                SQL.Append("'" + NConvert.翻是否為一零(bContra) + "')");
                NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
            }
            else
                MessageBox.Show(ESystem.譯整段句子("Transaction No") + " and " + ESystem.譯整段句子("Description") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>
        /// Overwrites every editable column of an existing transaction, including AccountID and
        /// TransactNo, which the update branch of 維支票交易 never changes. It applies the same blank
        /// checks as 增交易, plus an existence check through EShare.查存在.
        /// </summary>
        public static void 改交易(int iTransactID, int iAccountID, int iCompanyID, int iPersonID, int EMPLOYEE_ID, DateTime yTransactDate, string sTransactNo, string sTransactDescription, decimal mSystemDebit, decimal mSystemCredit, decimal mTransactDebit, decimal mTransactCredit, string tTransactNote, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 改交易
            EVar.sPopTitle = ESystem.譯句子("Correct Transact");
            NVar.SUCCESS = false;

            if (iTransactID > 0 && string.IsNullOrWhiteSpace(sTransactNo) == false && string.IsNullOrWhiteSpace(sTransactDescription) == false)
            {
                if (EShare.查存在(EEnum.Table.TRANSACT, iTransactID))
                {
                    StringBuilder SQL = new StringBuilder();
                    SQL.Append("UPDATE Transact SET ");
                    SQL.Append("AccountID='" + iAccountID.ToString() + "', ");
                    SQL.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                    SQL.Append("PersonID='" + iPersonID.ToString() + "', ");
                    SQL.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
                    SQL.Append("TransactDate='" + yTransactDate.Date.ToString("yyy-MM-dd") + "', ");
                    SQL.Append("TransactNo= " + NVar.SQL_N + sTransactNo.Replace("'", "''").Trim() + "', ");
                    SQL.Append("TransactDescription= " + NVar.SQL_N + sTransactDescription.Replace("'", "''").Trim() + "', ");
                    SQL.Append("SystemDebit='" + mSystemDebit.ToString() + "', ");
                    SQL.Append("SystemCredit='" + mSystemCredit.ToString() + "', ");
                    SQL.Append("TransactDebit='" + mTransactDebit.ToString() + "', ");
                    SQL.Append("TransactCredit='" + mTransactCredit.ToString() + "', ");
                    SQL.Append("TransactNote= " + NVar.SQL_N + tTransactNote.Replace("'", "''").Trim() + "' ");
                    SQL.Append("WHERE TransactID=" + iTransactID.ToString());
                    NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
                }
                else
                    MessageBox.Show("TransactID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else
                MessageBox.Show(ESystem.譯整段句子("Transaction No") + " and " + ESystem.譯整段句子("Description") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion Transaction Correct

        #region Transaction Delete
        /// <summary>
        /// Deletes a transaction only when EShare.查已使用 reports it as unused; otherwise a message
        /// says deletion is not allowed. As in the other deletes, the guard is != 0, so negative
        /// IDs are not rejected here.
        /// </summary>
        public static void 刪交易(int iTransactID, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 改交易
            EVar.sPopTitle = ESystem.譯句子("Delete Transact");
            NVar.SUCCESS = false;

            if (iTransactID != 0)
            {
                // 存在說明己用，不可刪除
                if (EShare.查已使用(EEnum.Table.TRANSACT, iTransactID) == false)
                {
                    EVar.selQuery = "DELETE FROM Transact WHERE TransactID=" + iTransactID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                    MessageBox.Show(ESystem.譯整段句子("Transaction") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else
                MessageBox.Show("TransactID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion Transaction Delete

        #region Transaction Get
        /// <summary>
        /// Works out the next cheque number for an account from the number on its highest-ID
        /// ChequeOut=1 transaction, keeping the same width. "000123" gives "000124"; "999" gives
        /// "1000" because PadLeft never shortens a string; if the fallback "000000" comes back, the
        /// result is "000001". The stored number must be all digits and fit in an int, or int.Parse
        /// throws.
        /// </summary>
        public static string 取下支票號碼(int iAccountID)
        {
            // 戶口支票號碼，固定不使用 Customer Payment & Supplier Payment Chequeout == 0
            string sTransactNo = null;
            int iDigit = 0;

            // Choosing by max(TransactID) rather than by date or number means the most recently
            // created cheque row decides, even when its number is lower than an older one's.
            EVar.selQuery = "SELECT TransactNo FROM Transact WHERE TransactID=(SELECT max(TransactID) FROM Transact WHERE ChequeOut=1 AND AccountID=" + iAccountID.ToString() + ")";
            sTransactNo = NSQL.取字串(EVar.selQuery, ESystem.譯句子("Get last Cheque No"), "000000");
            // The width comes from the previous number so that leading zeros carry over.
            iDigit = sTransactNo.Length;

            return (int.Parse(sTransactNo) + 1).ToString().PadLeft(iDigit, '0');
        }

        /// <summary>
        /// Finds a transaction with the same account, ChequeOut value and trimmed number, dated
        /// within iDayRange days of yTransactDate. BETWEEN includes both ends, so the default 15
        /// spans 31 calendar days. -1 is passed as the fallback, and 維支票交易 treats a negative result
        /// as no match.
        /// </summary>
        public static int 取最近支票交易證(int iAccountID, DateTime yTransactDate, string sTransactNo, bool bChequeOut, int iDayRange = 15)
        {
            // 挑客戶訂單沖銷用的支票交易 正負十五日
            EVar.selQuery = "SELECT TransactID FROM Transact WHERE ChequeOut=" + NConvert.翻是否為一零(bChequeOut) + " AND AccountID=" + iAccountID.ToString() + " AND TransactDate BETWEEN '" + yTransactDate.AddDays(-iDayRange).Date.ToString("yyy-MM-dd") + "' AND '" + yTransactDate.AddDays(iDayRange).Date.ToString("yyy-MM-dd") + "' AND TransactNo= " + NVar.SQL_N + sTransactNo.Replace("'", "''").Trim() + "'";
            return NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Get recent Cheque Transaction ID"), -1);
        }
        /// <summary>
        /// Returns the highest TransactID among the account's ChequeOut=1 rows. The fallback here
        /// is 0, not the -1 that 取最近支票交易證 uses, so callers must test for 0.
        /// </summary>
        public static int 取最後支票交易證(int iAccountID)
        {
            // 戶口最後支票交易證，客戶訂單沖銷挑最後支票交易用。
            EVar.selQuery = "SELECT max(TransactID) FROM Transact WHERE ChequeOut=1 AND AccountID=" + iAccountID.ToString();
            return NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Get last Cheque Transaction ID"), 0);
        }

        /// <summary>
        /// Returns TransactDebit plus TransactCredit of one row, so a row with a debit of 100 and a
        /// credit of 0 gives 100 whichever side the amount was entered on.
        /// </summary>
        public static decimal 算交易款額(int iTransactID)
        {
            // 查已付訂單
            EVar.selQuery = "SELECT TransactDebit + TransactCredit FROM Transact WHERE TransactID=" + iTransactID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Transaction Amount"), 0.00m);
        }

        /// <summary>
        /// The balance is total credits minus total debits over every transaction of the account:
        /// credits of 500 and debits of 200 give 300, and the result turns negative when debits are
        /// larger.
        /// </summary>
        public static decimal 算戶口結存(int iAccountID)
        {
            // 計算戶口結存
            EVar.selQuery = "SELECT sum(TransactCredit) - sum(TransactDebit) FROM Transact WHERE AccountID=" + iAccountID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Calculate Account Balance"), 0.00m);
        }
        #endregion Transaction Get

        #region Transaction Search
        /// <summary>
        /// Returns true when EShare.查存在 finds the transaction in the INSTALMENT table, when it is
        /// the target of a remittance, or when the ID is 0. The single | makes both lookups run
        /// every time, and the || after it adds the zero case.
        /// </summary>
        public static bool 查交易_其他程式產生(int iTransactID)
        {
            // 查是否己使用
            if (EShare.查存在(EEnum.Table.INSTALMENT, 0, "", "", iTransactID) | 查交易_是匯款至(iTransactID) || iTransactID == 0)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Returns true when either account already has a transaction with this trimmed number,
        /// dated within iDayRange days of yTransactDate. Unlike 取最近支票交易證 it ignores ChequeOut, so
        /// cheques and other transactions with the same number both count.
        /// </summary>
        public static bool 查交易號碼_已使用(int iFromAccountID, int iToAccountID, DateTime yTransactDate, string sTransactNo, int iDayRange = 15)
        {
            // 挑客戶訂單沖銷用的支票交易 正負十五日
            EVar.selQuery = " TransactNo FROM Transact WHERE (AccountID=" + iFromAccountID.ToString() + " OR AccountID=" + iToAccountID.ToString() + ") AND TransactDate BETWEEN '" + yTransactDate.AddDays(-iDayRange).Date.ToString("yyy-MM-dd") + "' AND '" + yTransactDate.AddDays(iDayRange).Date.ToString("yyy-MM-dd") + "' AND TransactNo= " + NVar.SQL_N + sTransactNo.Replace("'", "''").Trim() + "'";
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Transaction No is used"));
        }
        #endregion Transaction Search

        #region Instalment Add
        /// <summary>
        /// Inserts an instalment row linking up to six instruction IDs and two transaction IDs; at
        /// least one transaction ID and at least one instruction ID must be positive. If 取攤付證 finds
        /// a row with exactly the same eight values, nothing is written. In that case NVar.EXIST is
        /// set for POP.NO or POP.HIDE, and a message is shown otherwise. For example,
        /// (PurchaseInstID 4, other instruction IDs 0, FromTransactID 9, ToTransactID 0) duplicates
        /// only a row holding those same zeros.
        /// </summary>
        public static void 增攤付(int iPurchaseInstID, int iBillInstID, int iBuyInstID, int iOrderInstID, int iInvoiceInstID, int iSaleInstID, int iFromTransactID, int iToTransactID, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Instalment");
            EVar.piInstalmentID = -1;
            NVar.EXIST = false;
            NVar.SUCCESS = false;

            // Where FromTransactID >0 在 Supplier Bill借方戶口
            // Where ToTransactID >0 在 Supplier Bill貸方戶口
            if (iFromTransactID > 0 || iToTransactID > 0)
            {
                if (iPurchaseInstID > 0 || iBillInstID > 0 || iBuyInstID > 0 ||
                    iOrderInstID > 0 || iInvoiceInstID > 0 || iSaleInstID > 0)
                {
                    // The lookup compares all eight values, zeros included, so any differing value
                    // makes this a new row.
                    EVar.piInstalmentID = 取攤付證(iPurchaseInstID, iBillInstID, iBuyInstID, iOrderInstID, iInvoiceInstID, iSaleInstID, iFromTransactID, iToTransactID);
                    if (EVar.piInstalmentID < 0)
                    {
                        EVar.piInstalmentID = EShare.取下證(EEnum.Table.INSTALMENT);
                        StringBuilder SQL = new StringBuilder();
                        SQL.Append("INSERT INTO Instalment (InstalmentID, PurchaseInstID, BillInstID, BuyInstID, OrderInstID, InvoiceInstID, SaleInstID, FromTransactID, ToTransactID) VALUES ");
                        SQL.Append("('" + EVar.piInstalmentID.ToString() + "', ");
                        SQL.Append("'" + iPurchaseInstID.ToString() + "', ");
                        SQL.Append("'" + iBillInstID.ToString() + "', ");
                        SQL.Append("'" + iBuyInstID.ToString() + "', ");
                        SQL.Append("'" + iOrderInstID.ToString() + "', ");
                        SQL.Append("'" + iInvoiceInstID.ToString() + "', ");
                        SQL.Append("'" + iSaleInstID.ToString() + "', ");
                        SQL.Append("'" + iFromTransactID.ToString() + "', ");
                        SQL.Append("'" + iToTransactID.ToString() + "')");
                        NSQL.寫(Convert.ToString(SQL), EVar.sPopTitle);
                    }
                    else
                    {
                        if (ePopMessage == NEnum.POP.NO || ePopMessage == NEnum.POP.HIDE)
                            NVar.EXIST = true;
                        else
                            MessageBox.Show(ESystem.譯整段句子("Instalment") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                    MessageBox.Show("Mandatory Data MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            else
                MessageBox.Show("Mandatory Data MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion
        #region Instalment Delete
        /// <summary>
        /// Deletes one instalment by ID without checking that it exists; only ID 0 is refused.
        /// </summary>
        public static void 刪攤付(int iInstalmentID, NEnum.POP ePopMessage = NEnum.POP.SHOW)
        {
            // for button 改支付期
            EVar.sPopTitle = ESystem.譯句子("Delete Instalment");
            NVar.SUCCESS = false;

            if (iInstalmentID != 0)
            {
                EVar.selQuery = "DELETE FROM Instalment WHERE InstalmentID=" + iInstalmentID.ToString();
                NSQL.寫(EVar.selQuery, EVar.sPopTitle);
            }
            else
                MessageBox.Show("InstalmentID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        #endregion

        #region Instalment Get
        /// <summary>
        /// Looks up an instalment whose eight columns all equal the arguments, passing -1 as the
        /// fallback. A zero argument must match a stored zero; it does not mean "any value".
        /// </summary>
        public static int 取攤付證(int iPurchaseInstID, int iBillInstID, int iBuyInstID, int iOrderInstID, int iInvoiceInstID, int iSaleInstID, int iFromTransactID, int iToTransactID)
        {
            StringBuilder SQL = new StringBuilder();
            SQL.Append("SELECT InstalmentID FROM Instalment WHERE ");
            SQL.Append("PurchaseInstID=" + iPurchaseInstID.ToString() + " AND ");
            SQL.Append("BillInstID=" + iBillInstID.ToString() + " AND ");
            SQL.Append("BuyInstID=" + iBuyInstID.ToString() + " AND ");
            SQL.Append("OrderInstID=" + iOrderInstID.ToString() + " AND ");
            SQL.Append("InvoiceInstID=" + iInvoiceInstID.ToString() + " AND ");
            SQL.Append("SaleInstID=" + iSaleInstID.ToString() + " AND ");
            SQL.Append("FromTransactID=" + iFromTransactID.ToString() + " AND ");
            SQL.Append("ToTransactID=" + iToTransactID.ToString());
            return NSQL.取算整數(Convert.ToString(SQL), ESystem.譯句子("Get Instalment ID"), -1);
        }

        /// <summary>
        /// Totals, in iInstCurrencyID, the debit amounts of instalment rows for one purchase
        /// instruction whose from-side account is iAccountID and whose TransactCredit is 0. A row
        /// already in that currency adds its TransactDebit unchanged. Any other row converts its
        /// SystemDebit from FromCurID at FromTransactDate through EStandard.算日期之貨幣兌換. With currency
        /// 1, a row in currency 1 with a debit of 100 adds 100, while a row in currency 2 adds its
        /// converted SystemDebit.
        /// </summary>
        public static decimal 算採購訂單指示_戶口_指示貨幣_總攤付(int iPurchaseInstID, int iAccountID, int iInstCurrencyID)
        {
            // 不是要沖 Purchase Invoice 餘額下面
            // 算採購訂單指示戶口指示貨幣總攤付是給 Supplier Bill 沖銷結餘計算指示貨幣合計金額用的
            EVar.selQuery = "SELECT FromTransactDate, FromCurID, SystemDebit, TransactDebit FROM vInstalment_Transact WHERE TransactCredit=0 AND PurchaseInstID=" + iPurchaseInstID.ToString() + " AND FromAccID=" + iAccountID.ToString();
            DataTable dtData;
            decimal mTransactDebit = 0.00m;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Supplier Bill Instalment"), 0, 0, "", "", "");

            // Any exception in the loop, such as a null table or a DBNull in FromCurID or an
            // amount, shows the message and returns 0.00m, dropping whatever was summed so far.
            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    // The currency test chooses between the amount already in the target currency
                    // and a conversion of the system amount at the row's own date, so each row is
                    // converted at its own transaction date.
                    if (iInstCurrencyID == Convert.ToInt32(drData["FromCurID"]))
                        mTransactDebit += Convert.ToDecimal(drData["TransactDebit"]);
                    else
                        mTransactDebit += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["FromCurID"]), Convert.ToDecimal(drData["SystemDebit"]), iInstCurrencyID, Convert.ToDateTime(drData["FromTransactDate"]));
                }
                return mTransactDebit;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Supplier Bill Instalment"));
                return 0.00m;
            }
        }

        /// <summary>
        /// Sums the credit side of every instalment row for one purchase instruction in
        /// iInstCurrencyID, with no account filter and no TransactDebit filter. Same-currency rows
        /// add TransactCredit; others convert SystemCredit from FromCurID at FromTransactDate. As
        /// with the other totals, an error gives 0.00m after a message.
        /// </summary>
        public static decimal 算採購訂單指示_指示貨幣_已使用攤付(int iPurchaseInstID, int iInstCurrencyID)
        {
            // 不是要沖 Purchase Invoice 餘額下面
            // 算採購訂單指示戶口指示貨幣已付攤付是給 Supplier Bill 沖銷結餘計算指示貨幣合計金額用的
            EVar.selQuery = "SELECT FromTransactDate, FromCurID, SystemCredit, TransactCredit FROM vInstalment_Transact WHERE PurchaseInstID=" + iPurchaseInstID.ToString();
            DataTable dtData;
            decimal mTransactCredit = 0.00m;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Purchase Order Deposit Used"), 0, 0, "", "", "");

            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    if (iInstCurrencyID == Convert.ToInt32(drData["FromCurID"]))
                        mTransactCredit += Convert.ToDecimal(drData["TransactCredit"]);
                    else
                        mTransactCredit += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["FromCurID"]), Convert.ToDecimal(drData["SystemCredit"]), iInstCurrencyID, Convert.ToDateTime(drData["FromTransactDate"]));
                }
                return mTransactCredit;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Purchase Order Deposit Used"));
                return 0.00m;
            }
        }

        /// <summary>
        /// Computes the same credit total as 算採購訂單指示_指示貨幣_已使用攤付, limited to rows whose from-side
        /// account is iAccountID. For the same instruction and currency, its result is therefore
        /// the part of that total that belongs to one account.
        /// </summary>
        public static decimal 算採購訂單指示_戶口_指示貨幣_已使用攤付(int iPurchaseInstID, int iAccountID, int iInstCurrencyID)
        {
            // 在 Purchase Order 左方戶口己使用支付期
            EVar.selQuery = "SELECT FromTransactDate, FromCurID, SystemCredit, TransactCredit FROM vInstalment_Transact WHERE PurchaseInstID=" + iPurchaseInstID.ToString() + " AND FromAccID=" + iAccountID.ToString();
            DataTable dtData;
            decimal mTransactCredit = 0.00m;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Purchase Order Deposit Used by Account"), 0, 0, "", "", "");

            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    if (iInstCurrencyID == Convert.ToInt32(drData["FromCurID"]))
                        mTransactCredit += Convert.ToDecimal(drData["TransactCredit"]);
                    else
                        mTransactCredit += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["FromCurID"]), Convert.ToDecimal(drData["SystemCredit"]), iInstCurrencyID, Convert.ToDateTime(drData["FromTransactDate"]));
                }
                return mTransactCredit;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Purchase Order Deposit Used by Account"));
                return 0.00m;
            }
        }

        /// <summary>
        /// Totals debit amounts for one supplier bill instruction from vPurchaseOrder_Instalment,
        /// keeping only rows with TransactCredit 0. This view supplies plain CurrencyID and
        /// TransactDate columns, which stand in for FromCurID and FromTransactDate from
        /// vInstalment_Transact.
        /// </summary>
        public static decimal 算供應商帳單指示_指示貨幣_總攤付(int iBillInstID, int iInstCurrencyID)
        {
            EVar.selQuery = "SELECT TransactDate, CurrencyID, SystemDebit, TransactDebit FROM vPurchaseOrder_Instalment WHERE TransactCredit =0 AND BillInstID=" + iBillInstID.ToString();
            DataTable dtData;
            decimal mTransactDebit = 0.00m;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Supplier Bill Total Paid"), 0, 0, "", "", "");

            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    if (iInstCurrencyID == Convert.ToInt32(drData["CurrencyID"]))
                        mTransactDebit += Convert.ToDecimal(drData["TransactDebit"]);
                    else
                        mTransactDebit += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["CurrencyID"]), Convert.ToDecimal(drData["SystemDebit"]), iInstCurrencyID, Convert.ToDateTime(drData["TransactDate"]));
                }
                return mTransactDebit;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Supplier Bill Total Paid"));
                return 0.00m;
            }
        }

        /// <summary>
        /// Mirrors the purchase-side total on the to side. It sums credits for one customer order
        /// instruction where ToAccID is iAccountID and TransactDebit is 0, and converts
        /// SystemCredit from ToCurID at ToTransactDate when the currency differs.
        /// </summary>
        public static decimal 算客戶訂單指示_戶口_指示貨幣_總攤付(int iOrderInstID, int iAccountID, int iInstCurrencyID)
        {
            // 在 Customer Order 右方戶口訂金
            EVar.selQuery = "SELECT ToTransactDate, ToCurID, SystemCredit, TransactCredit FROM vInstalment_Transact WHERE TransactDebit=0 AND OrderInstID=" + iOrderInstID.ToString() + " AND ToAccID=" + iAccountID.ToString();
            DataTable dtData;
            decimal mTransactCredit = 0.00m;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Customer Order Total Deposit by Account"), 0, 0, "", "", "");

            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    if (iInstCurrencyID == Convert.ToInt32(drData["ToCurID"]))
                        mTransactCredit += Convert.ToDecimal(drData["TransactCredit"]);
                    else
                        mTransactCredit += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["ToCurID"]), Convert.ToDecimal(drData["SystemCredit"]), iInstCurrencyID, Convert.ToDateTime(drData["ToTransactDate"]));
                }
                return mTransactCredit;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Customer Order Total Deposit by Account"));
                return 0.00m;
            }
        }

        /// <summary>
        /// Sums the debit side of every row for one customer order instruction across all accounts
        /// in iInstCurrencyID, using ToCurID and ToTransactDate for any conversion.
        /// </summary>
        public static decimal 算客戶訂單指示_指示貨幣_攤付已使用(int iOrderInstID, int iInstCurrencyID)
        {
            EVar.selQuery = "SELECT ToTransactDate, ToCurID, SystemDebit, TransactDebit FROM vInstalment_Transact WHERE OrderInstID=" + iOrderInstID.ToString();
            DataTable dtData;
            decimal mTransactDebit = 0.00m;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Customer Order Deposit Used"), 0, 0, "", "", "");

            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    if (iInstCurrencyID == Convert.ToInt32(drData["ToCurID"]))
                        mTransactDebit += Convert.ToDecimal(drData["TransactDebit"]);
                    else
                        mTransactDebit += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["ToCurID"]), Convert.ToDecimal(drData["SystemDebit"]), iInstCurrencyID, Convert.ToDateTime(drData["ToTransactDate"]));
                }
                return mTransactDebit;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Customer Order Deposit Used"));
                return 0.00m;
            }
        }

        /// <summary>
        /// Computes the same debit total as 算客戶訂單指示_指示貨幣_攤付已使用, restricted to rows whose ToAccID is
        /// iAccountID.
        /// </summary>
        public static decimal 算客戶訂單指示_戶口_指示貨幣_攤付已使用(int iOrderInstID, int iAccountID, int iInstCurrencyID)
        {
            EVar.selQuery = "SELECT ToTransactDate, ToCurID, SystemDebit, TransactDebit FROM vInstalment_Transact WHERE OrderInstID=" + iOrderInstID.ToString() + " AND ToAccID=" + iAccountID.ToString();
            DataTable dtData;
            decimal mTransactDebit = 0.00m;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Customer Order Deposit Used by Account"), 0, 0, "", "", "");

            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    if (iInstCurrencyID == Convert.ToInt32(drData["ToCurID"]))
                        mTransactDebit += Convert.ToDecimal(drData["TransactDebit"]);
                    else
                        mTransactDebit += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["ToCurID"]), Convert.ToDecimal(drData["SystemDebit"]), iInstCurrencyID, Convert.ToDateTime(drData["ToTransactDate"]));
                }
                return mTransactDebit;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Customer Order Deposit Used by Account"));
                return 0.00m;
            }
        }

        /// <summary>
        /// Totals credit amounts for one customer invoice instruction from
        /// vCustomerOrder_Instalment, keeping rows with TransactDebit 0. When a row's CurrencyID
        /// differs from iInstCurrencyID, its SystemCredit is converted at its TransactDate.
        /// </summary>
        public static decimal 算客戶發票指示_指示貨幣_總攤付(int iInvoiceInstID, int iInstCurrencyID)
        {
            EVar.selQuery = "SELECT TransactDate, CurrencyID, SystemCredit, TransactCredit FROM vCustomerOrder_Instalment WHERE TransactDebit =0 AND InvoiceInstID=" + iInvoiceInstID.ToString();
            DataTable dtData;
            decimal mTransactCredit = 0.00m;
            dtData = NSQL.選數據表(EVar.selQuery, ESystem.譯句子("Calculate Customer Invoice Grand Total"), 0, 0, "", "", "");

            try
            {
                foreach (DataRow drData in dtData.Rows)
                {
                    if (iInstCurrencyID == Convert.ToInt32(drData["CurrencyID"]))
                        mTransactCredit += Convert.ToDecimal(drData["TransactCredit"]);
                    else
                        mTransactCredit += EStandard.算日期之貨幣兌換(Convert.ToInt32(drData["CurrencyID"]), Convert.ToDecimal(drData["SystemCredit"]), iInstCurrencyID, Convert.ToDateTime(drData["TransactDate"]));
                }
                return mTransactCredit;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, ESystem.譯句子("Calculate Customer Invoice Grand Total"));
                return 0.00m;
            }
        }
        #endregion
        #region Instalment Search
        /// <summary>
        /// Performs an exact-match check over the same eight columns as 取攤付證 but returns a bool
        /// from NSQL.查已經 instead of an ID. The text passed starts with EXISTS (...) rather than a
        /// full SELECT.
        /// </summary>
        public static bool 查攤付_存在(int iPurchaseInstID, int iBillInstID, int iBuyInstID, int iOrderInstID, int iInvoiceInstID, int iSaleInstID, int iFromTransactID, int iToTransactID)
        {
            StringBuilder SQL = new StringBuilder();
            SQL.Append(" EXISTS (SELECT * FROM Instalment WHERE ");
            SQL.Append("PurchaseInstID=" + iPurchaseInstID.ToString() + " AND ");
            SQL.Append("BillInstID=" + iBillInstID.ToString() + " AND ");
            SQL.Append("BuyInstID=" + iBuyInstID.ToString() + " AND ");
            SQL.Append("OrderInstID=" + iOrderInstID.ToString() + " AND ");
            SQL.Append("InvoiceInstID=" + iInvoiceInstID.ToString() + " AND ");
            SQL.Append("SaleInstID=" + iSaleInstID.ToString() + " AND ");
            SQL.Append("FromTransactID=" + iFromTransactID.ToString() + " AND ");
            SQL.Append("ToTransactID=" + iToTransactID.ToString() + ") ");
            return NSQL.查已經(Convert.ToString(SQL), ESystem.譯句子("Check Instalment existed"));
        }

        /// <summary>
        /// Returns true when any row for the given six instruction IDs has a used side in a
        /// currency other than iInstCurrencyID. A side counts only when its transaction ID is
        /// non-zero. With currency 1, a row with FromTransactID 10 and FromCurID 2 makes the result
        /// true, while a row with FromTransactID 0 is judged on its to side alone.
        /// </summary>
        public static bool 查攤付_用多種貨幣(int iInstCurrencyID, int iPurchaseInstID, int iBillInstID, int iBuyInstID, int iOrderInstID, int iInvoiceInstID, int iSaleInstID)
        {
            EVar.selQuery = " InstalmentID FROM vInstalment_Transact WHERE PurchaseInstID=" + iPurchaseInstID.ToString() + " AND BillInstID=" + iBillInstID.ToString() + " AND BuyInstID=" + iBuyInstID.ToString() + " AND OrderInstID=" + iOrderInstID.ToString() + " AND InvoiceInstID=" + iInvoiceInstID.ToString() + " AND SaleInstID=" + iSaleInstID.ToString() + " AND ((FromTransactID <>0 AND FromCurID <>" + iInstCurrencyID.ToString() + ") OR (ToTransactID <>0 AND ToCurID <>" + iInstCurrencyID.ToString() + "))";
            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check Instalment use multi Currency"));
        }
        #endregion
    }
}
