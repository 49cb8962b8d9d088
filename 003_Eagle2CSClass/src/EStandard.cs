/*
 * Maintains the unit, currency, exchange-rate, payment, shipping and organization tables by
 * building SQL text here and running it through NSQL or EShare. Each add, correct or delete method
 * sets EVar.sPopTitle, clears NVar.SUCCESS, checks its arguments, asks EShare about existing IDs,
 * duplicates or usage, and reports each rejected case in a MessageBox. Results come back through
 * shared static fields rather than return values: add methods leave an ID in an EVar.pi…ID field,
 * and read methods reset their EVar fields, then fill them and set NVar.DATA_READ only when
 * NVar.SUCCESS shows a row was found. Exchange rates form a dated chain per currency, each row
 * with a from and a till date. The rate add, correct and delete methods call 讀兌換 to find a rate's
 * neighbours and rewrite their till dates in the same SQL batch as the main statement.
 */
namespace Eagle2CSClass
{
    using CalvaFen;
    using System;
    using System.Data;
    using System.Text;
    using System.Windows.Forms;

    /// <summary>
    /// All members are static and work through the shared EVar and NVar fields, so calls are not
    /// independent. Each read or add replaces the values left by the one before it, and no method
    /// here takes a lock around that shared state.
    /// </summary>
    public static class EStandard
    {
        /// <summary>
        /// Adds a unit unless one with the same sign is already found. Either way the caller reads
        /// the resulting ID from EVar.piUnitID afterwards.
        /// </summary>
        public static void 增單位(string sUnitSign, string sUnitName, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Unit");
            // -1 stays only when the insert path is taken and fails before 取下證. A blank sign turns
            // it into 0, and an existing sign replaces it with that row's ID.
            EVar.piUnitID = -1;
            NVar.SUCCESS = false;
            if (!string.IsNullOrWhiteSpace(sUnitSign))
            {
                // Only the sign is used for the lookup; the unit name takes no part in the
                // duplicate test. A negative result is treated as not found, and that is the only
                // case that leads to an insert.
                EVar.piUnitID = EShare.取證(EEnum.Table.UNIT, sUnitSign, "", 0, 0, 0, 0, default(DateTime));
                if (EVar.piUnitID < 0)
                {
                    // The new key comes from 取下證 rather than from the database, so the insert
                    // names UnitID explicitly.
                    EVar.piUnitID = EShare.取下證(EEnum.Table.UNIT);
                    StringBuilder sbSQL = new StringBuilder();
                    sbSQL.Append("INSERT INTO Unit (UnitID, UnitSign, UnitName) VALUES ");
                    sbSQL.Append("('" + EVar.piUnitID.ToString() + "', ");
                    // Each text value has its single quotes doubled and is trimmed, then placed
                    // between NVar.SQL_N and a closing quote to form a SQL literal. A sign such as
                    // O'Neil becomes O''Neil inside the statement.
                    sbSQL.Append(NVar.SQL_N + sUnitSign.Replace("'", "''").Trim() + "', ");
                    sbSQL.Append(NVar.SQL_N + sUnitName.Replace("'", "''").Trim() + "')");
                    NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    // An existing sign counts as success with no message, and EVar.piUnitID
                    // already holds that unit's ID. Callers can therefore treat "add" as "find or
                    // add".
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                // A blank or whitespace sign sets the ID to 0, not -1. The message is shown only
                // for evError, so other POP values make this rejection silent.
                EVar.piUnitID = 0;
                if (ePopMessage == NEnum.POP.evError)
                {
                    MessageBox.Show(ESystem.譯整段句子("Unit Sign") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Rewrites the sign and name of an existing unit, refusing an ID that is not found or a
        /// sign that the second existence check reports as taken.
        /// </summary>
        public static void 改單位(int iUnitID, string sUnitSign, string sUnitName, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Unit");
            NVar.SUCCESS = false;
            // ID 0 passes this test, so only negative IDs or a blank sign reach the "MUST NOT
            // Blank" message, even when the ID is the bad part.
            if ((iUnitID >= 0) && !string.IsNullOrWhiteSpace(sUnitSign))
            {
                // The first check passes only the ID and confirms the row exists. The second check
                // adds the new sign, and a true result is reported as a duplicate sign and blocks
                // the update.
                if (EShare.查存在(EEnum.Table.UNIT, iUnitID, "", "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                {
                    if (!EShare.查存在(EEnum.Table.UNIT, iUnitID, sUnitSign, "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                    {
                        StringBuilder sbSQL = new StringBuilder();
                        sbSQL.Append("UPDATE Unit SET ");
                        sbSQL.Append("UnitSign=" + NVar.SQL_N + sUnitSign.Replace("'", "''").Trim() + "', ");
                        sbSQL.Append("UnitName= " + NVar.SQL_N + sUnitName.Replace("'", "''").Trim() + "' ");
                        // The numeric ID goes in unquoted; only the text columns are built as
                        // quoted literals.
                        sbSQL.Append("WHERE UnitID=" + iUnitID.ToString());
                        NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Unit Sign") + " '" + sUnitSign + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("UnitID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Unit Sign") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a unit only when 查已使用 reports it unused across all tables checked
        /// (EEnum.Table.ALL). Otherwise it explains why the delete was refused.
        /// </summary>
        public static void 刪單位(int iUnitID, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Unit");
            NVar.SUCCESS = false;
            // Any nonzero ID passes, negative ones included. Only 0 is refused here.
            if (iUnitID != 0)
            {
                if (!EShare.查已使用(EEnum.Table.UNIT, iUnitID, 0, 0, EEnum.Table.ALL))
                {
                    // The statement is kept in the shared EVar.selQuery, so it replaces whatever
                    // query an earlier call left there.
                    EVar.selQuery = "DELETE FROM Unit WHERE UnitID=" + iUnitID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Unit") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("UnitID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Loads one unit's sign and name into EVar.psUnitSign and EVar.psUnitName. Both are reset
        /// to empty strings first, so a missing row leaves them blank with NVar.DATA_READ false.
        /// </summary>
        public static void 讀單位(int iUnitID)
        {
            EVar.psUnitSign = "";
            EVar.psUnitName = "";
            NVar.DATA_READ = false;
            EVar.selQuery = "SELECT UnitSign, UnitName FROM Unit WHERE UnitID= " + iUnitID.ToString();
            DataRow dr = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Unit"), NEnum.POP.evError);
            // NVar.SUCCESS is read right after 讀數據行 and is what tells this method a row came back.
            // dr is used only in that case.
            if (NVar.SUCCESS)
            {
                EVar.psUnitSign = Convert.ToString(dr["UnitSign"]);
                EVar.psUnitName = Convert.ToString(dr["UnitName"]);
                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Adds a currency under the given country when no currency with the same symbol is found.
        /// The new or existing ID is left in EVar.piCurrencyID.
        /// </summary>
        public static void 新貨幣(int iCountryID, string sSymbol, string sCurrencyName, string sSmallerUnit, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("New Currency");
            EVar.piCurrencyID = -1;
            NVar.SUCCESS = false;
            // Both symbol and name must be non-blank. The smaller-unit text is not checked and may
            // be empty.
            if (!string.IsNullOrWhiteSpace(sSymbol) && !string.IsNullOrWhiteSpace(sCurrencyName))
            {
                // The duplicate test uses the symbol alone, so two currencies with different names
                // but the same symbol are refused.
                EVar.piCurrencyID = EShare.取證(EEnum.Table.CURRENCY, sSymbol, "", 0, 0, 0, 0, default(DateTime));
                if (EVar.piCurrencyID < 0)
                {
                    EVar.piCurrencyID = EShare.取下證(EEnum.Table.CURRENCY);
                    StringBuilder sbSQL = new StringBuilder();
                    sbSQL.Append("INSERT INTO Currency (CurrencyID, CountryID, Symbol, CurrencyName, SmallerUnit) VALUES ");
                    sbSQL.Append("('" + EVar.piCurrencyID.ToString() + "', ");
                    // The country ID is written as given, with no check that the country exists or
                    // is positive.
                    sbSQL.Append("'" + iCountryID.ToString() + "', ");
                    sbSQL.Append(NVar.SQL_N + sSymbol.Replace("'", "''").Trim() + "', ");
                    sbSQL.Append(NVar.SQL_N + sCurrencyName.Replace("'", "''").Trim() + "', ");
                    sbSQL.Append(NVar.SQL_N + sSmallerUnit.Replace("'", "''").Trim() + "')");
                    NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Currency") + " '" + sSymbol + " / " + sCurrencyName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Symbol") + " and " + ESystem.譯整段句子("Currency Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Rewrites country, symbol, name and smaller unit of an existing currency after the same
        /// two-step existence and duplicate test used for units.
        /// </summary>
        public static void 更貨幣(int iCurrencyID, int iCountryID, string sSymbol, string sCurrencyName, string sSmallerUnit, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Update Currency");
            NVar.SUCCESS = false;
            if ((iCurrencyID >= 0) && !string.IsNullOrWhiteSpace(sSymbol) && !string.IsNullOrWhiteSpace(sCurrencyName))
            {
                if (EShare.查存在(EEnum.Table.CURRENCY, iCurrencyID, "", "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                {
                    // The duplicate check passes the ID with the new symbol. A true result blocks
                    // the update and shows both the symbol and the name in the message.
                    if (!EShare.查存在(EEnum.Table.CURRENCY, iCurrencyID, sSymbol, "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                    {
                        StringBuilder sbSQL = new StringBuilder();
                        sbSQL.Append("UPDATE Currency SET ");
                        sbSQL.Append("CountryID='" + iCountryID.ToString() + "', ");
                        sbSQL.Append("Symbol= " + NVar.SQL_N + sSymbol.Replace("'", "''").Trim() + "', ");
                        sbSQL.Append("CurrencyName= " + NVar.SQL_N + sCurrencyName.Replace("'", "''").Trim() + "', ");
                        sbSQL.Append("SmallerUnit= " + NVar.SQL_N + sSmallerUnit.Replace("'", "''").Trim() + "' ");
                        sbSQL.Append("WHERE CurrencyID=" + iCurrencyID.ToString());
                        NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Symbol") + " and " + ESystem.譯整段句子("Currency Name") + " '" + sSymbol + "' / '" + sCurrencyName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("CurrencyID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Symbol") + " and " + ESystem.譯整段句子("Currency Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Removes a currency only when 查已使用 finds no use of it. Its dated rates live in Forex and
        /// are removed separately by 除兌換_依貨幣.
        /// </summary>
        public static void 除貨幣(int iCurrencyID, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove Currency");
            NVar.SUCCESS = false;
            if (iCurrencyID != 0)
            {
                if (!EShare.查已使用(EEnum.Table.CURRENCY, iCurrencyID, 0, 0, EEnum.Table.ALL))
                {
                    EVar.selQuery = "DELETE FROM Currency WHERE CurrencyID=" + iCurrencyID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Currency") + " is used in other table. " + ESystem.譯整段句子("Remove") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("CurrencyID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Inserts a dated exchange rate into a currency's chain and adjusts the neighbouring rows
        /// so each period's till date ends the day before the next period starts. The new RateID is
        /// left in EVar.piRateID.
        /// </summary>
        public static void 增兌換(int iCurrencyID, decimal dExchangeRate, DateTime yRateWEFrom, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Rate");
            EVar.piRateID = -1;
            NVar.SUCCESS = false;
            // The rate must be strictly positive. This keeps a zero divisor out of the cross-rate
            // methods further down for rows added here.
            if ((iCurrencyID >= 0) && (dExchangeRate > 0M))
            {
                // The call passes the currency and the effective-from date. A true result means a
                // rate already starts on that date, and nothing is written.
                if (!EShare.查存在(EEnum.Table.FOREX, 0, "", "", iCurrencyID, 0, 0, 0, yRateWEFrom, EEnum.Exist.LEAD_ID))
                {
                    int iRateID_LastRecord = 0;
                    int iRateID_NextRecord = 0;
                    DateTime yRateWEFrom_NextRecord = default(DateTime);
                    // Defaults for a rate with no later neighbour: the fixed till date
                    // '2078-12-31' and OldRate 0. These are the values 刪兌換 restores when the
                    // newest rate is removed.
                    string sRateWETill = "2078-12-31";
                    string bOldRate = "0";
                    // Each 讀兌換 call overwrites EVar.piRateID and EVar.pyRateWEFrom, so both are
                    // copied into locals right after each call. When no neighbour exists, 讀兌換
                    // leaves the ID at 0.
                    讀兌換(EEnum.Row.Previous, iCurrencyID, yRateWEFrom);
                    iRateID_LastRecord = EVar.piRateID;
                    讀兌換(EEnum.Row.Next, iCurrencyID, yRateWEFrom);
                    iRateID_NextRecord = EVar.piRateID;
                    yRateWEFrom_NextRecord = EVar.pyRateWEFrom;
                    StringBuilder sbSQL = new StringBuilder();
                    // With no neighbour on either side, no update is added and the new row is
                    // inserted alone, with the open till date and OldRate 0.
                    if ((iRateID_LastRecord != 0) || (iRateID_NextRecord != 0))
                    {
                        // The new rate falls between two existing ones. The previous row ends the
                        // day before the new from date, and the new row ends the day before the
                        // next one starts. For example, previous from day 10, new day 20, next day
                        // 30 gives previous till day 19 and new till day 29.
                        if ((iRateID_LastRecord > 0) && (iRateID_NextRecord > 0))
                        {
                            sbSQL.Append("UPDATE Forex SET RateWETill='" + yRateWEFrom.AddDays(-1.0).Date.ToString("yyy-MM-dd") + "' ");
                            sbSQL.Append("WHERE RateID=" + iRateID_LastRecord.ToString() + "; ");
                            sRateWETill = yRateWEFrom_NextRecord.AddDays(-1.0).Date.ToString("yyy-MM-dd");
                            bOldRate = "1";
                        }
                        else if (iRateID_NextRecord > 0)
                        {
                            sRateWETill = yRateWEFrom_NextRecord.AddDays(-1.0).Date.ToString("yyy-MM-dd");
                            bOldRate = "1";
                        }
                        else
                        {
                            // Only an earlier rate exists, so the new row becomes the latest. The
                            // previous row is closed the day before and flagged OldRate 1, leaving
                            // the new row with OldRate 0 as the one 取兌換率 reads.
                            sbSQL.Append("UPDATE Forex SET ");
                            sbSQL.Append("RateWETill='" + yRateWEFrom.AddDays(-1.0).Date.ToString("yyy-MM-dd") + "', ");
                            sbSQL.Append("OldRate='1' ");
                            sbSQL.Append("WHERE RateID=" + iRateID_LastRecord.ToString() + "; ");
                        }
                    }
                    // The new ID is fetched only after both 讀兌換 calls, because those calls reset
                    // EVar.piRateID. Fetching it earlier would lose the value.
                    EVar.piRateID = EShare.取下證(EEnum.Table.FOREX);
                    // The INSERT is appended after any UPDATE, so both statements reach NSQL.寫 as
                    // one semicolon-separated batch in that order.
                    sbSQL.Append("INSERT INTO Forex (RateID, CurrencyID, ExchangeRate, RateWEFrom, RateWETill, OldRate) VALUES ");
                    sbSQL.Append("('" + EVar.piRateID.ToString() + "', ");
                    sbSQL.Append("'" + iCurrencyID.ToString() + "', ");
                    // The invariant culture writes the rate with a '.' decimal separator whatever
                    // the machine's regional settings are.
                    sbSQL.Append("'" + dExchangeRate.ToString(System.Globalization.CultureInfo.InvariantCulture) + "', ");
                    sbSQL.Append("'" + yRateWEFrom.Date.ToString("yyy-MM-dd") + "', ");
                    sbSQL.Append("'" + sRateWETill + "', ");
                    sbSQL.Append("'" + bOldRate + "')");
                    NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Exchange Rate") + " '" + yRateWEFrom.Date.ToString("yyy-MM-dd") + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Exchange Rate") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Changes the rate and effective-from date of an existing row. It re-closes the row that
        /// preceded its old start date so that row ends the day before the new start.
        /// </summary>
        public static void 改兌換(int iRateID, int iCurrencyID, decimal dExchangeRate, DateTime yRateWEFrom, DateTime yOldRateWEFrom, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Forex");
            NVar.SUCCESS = false;
            // Requires a positive RateID and a positive rate; a failure of either is reported with
            // the same blank-rate message.
            if ((iRateID > 0) && (dExchangeRate > 0M))
            {
                if (EShare.查存在(EEnum.Table.FOREX, iRateID, "", "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                {
                    int iRateID_LastRecord = 0;
                    // The previous row is found relative to yOldRateWEFrom, the row's start date
                    // before the edit, not the new one. The caller must pass the date as stored.
                    讀兌換(EEnum.Row.Previous, iCurrencyID, yOldRateWEFrom);
                    iRateID_LastRecord = EVar.piRateID;
                    StringBuilder sbSQL = new StringBuilder();
                    // When no earlier row exists, 讀兌換 leaves the ID at 0 and only the edited row
                    // is updated.
                    if (iRateID_LastRecord > 0)
                    {
                        sbSQL.Append("UPDATE Forex SET RateWETill='" + yRateWEFrom.AddDays(-1.0).Date.ToString("yyy-MM-dd") + "' ");
                        sbSQL.Append("WHERE RateID=" + iRateID_LastRecord.ToString() + "; ");
                    }
                    // Only ExchangeRate and RateWEFrom change. The edited row keeps its
                    // CurrencyID, RateWETill and OldRate values.
                    sbSQL.Append("UPDATE Forex SET ");
                    sbSQL.Append("ExchangeRate='" + dExchangeRate.ToString(System.Globalization.CultureInfo.InvariantCulture) + "', ");
                    sbSQL.Append("RateWEFrom='" + yRateWEFrom.Date.ToString("yyy-MM-dd") + "' ");
                    sbSQL.Append("WHERE RateID=" + iRateID.ToString());
                    NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show("RateID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Exchange Rate") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes one dated rate and reconnects its neighbours' till dates, refusing to delete a
        /// rate that has no neighbour at all.
        /// </summary>
        public static void 刪兌換(int iRateID, int iCurrencyID, DateTime yOldRateWEFrom, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Forex");
            NVar.SUCCESS = false;
            if (iRateID != 0)
            {
                if (EShare.查存在(EEnum.Table.FOREX, iRateID, "", "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                {
                    StringBuilder sbSQL = new StringBuilder();
                    int iRateID_LastRecord = 0;
                    int iRateID_NextRecord = 0;
                    DateTime yRateWEFrom_NextRecord = default(DateTime);
                    // Neighbours are located around the deleted row's stored start date, passed as
                    // yOldRateWEFrom. As in 增兌換, each result is copied into locals before the next
                    // 讀兌換 call.
                    讀兌換(EEnum.Row.Previous, iCurrencyID, yOldRateWEFrom);
                    iRateID_LastRecord = EVar.piRateID;
                    讀兌換(EEnum.Row.Next, iCurrencyID, yOldRateWEFrom);
                    iRateID_NextRecord = EVar.piRateID;
                    yRateWEFrom_NextRecord = EVar.pyRateWEFrom;
                    // With neither neighbour present this row is the currency's only rate, and the
                    // delete is refused with a message.
                    if ((iRateID_LastRecord > 0) || (iRateID_NextRecord > 0))
                    {
                        // Removing a middle row: the previous row is extended to end the day
                        // before the next row starts. For example, previous from day 10, deleted
                        // from day 20, next from day 30 gives previous till day 29.
                        if ((iRateID_LastRecord > 0) && (iRateID_NextRecord > 0))
                        {
                            sbSQL.Append("UPDATE Forex SET RateWETill='" + yRateWEFrom_NextRecord.AddDays(-1.0).Date.ToString("yyy-MM-dd") + "' ");
                            sbSQL.Append("WHERE RateID=" + iRateID_LastRecord.ToString() + "; ");
                        }
                        else if ((iRateID_NextRecord <= 0) && (iRateID_LastRecord > 0))
                        {
                            sbSQL.Append("UPDATE Forex SET ");
                            sbSQL.Append("RateWETill='2078-12-31', ");
                            sbSQL.Append("OldRate='0' ");
                            sbSQL.Append("WHERE RateID=" + iRateID_LastRecord.ToString() + "; ");
                        }
                        // When only a later neighbour exists, no update is added, and the delete
                        // runs alone in the batch.
                        sbSQL.Append("DELETE FROM Forex WHERE RateID=" + iRateID.ToString());
                        NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                    }
                    else
                    {
                        MessageBox.Show("Required at least 1 record!", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("RateID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("RateID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes every Forex row of a currency after confirming the currency row exists. The
        /// chain-adjustment logic used by 刪兌換 is not applied here.
        /// </summary>
        public static void 除兌換_依貨幣(int iCurrencyID, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Remove Forex by Currency");
            NVar.SUCCESS = false;
            if (iCurrencyID != 0)
            {
                if (EShare.查存在(EEnum.Table.CURRENCY, iCurrencyID, "", "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                {
                    EVar.selQuery = "DELETE FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show("CurrencyID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("CurrencyID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Returns the rate stored on the currency's row flagged OldRate 0. The add and delete
        /// branches above keep that flag on the latest rate. 1 is passed to 取算數目 as the value for a
        /// query that yields nothing.
        /// </summary>
        public static decimal 取兌換率(int iCurrencyID)
        {
            EVar.selQuery = "SELECT ExchangeRate FROM Forex WHERE OldRate=0 AND CurrencyID=" + iCurrencyID.ToString();
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Get Exchange Rate"), 1M, NEnum.POP.evError);
        }

        /// <summary>
        /// Returns the rate whose period covers the given date, with both ends inclusive. For
        /// example, a row from day 10 till day 19 answers for day 10, day 15 and day 19, but not
        /// day 20. Only the date part of yRateAsAt is used.
        /// </summary>
        public static decimal 取日期之兌換率(int iCurrencyID, DateTime yRateAsAt)
        {
            EVar.selQuery = "SELECT ExchangeRate FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + " AND RateWEFrom <='" + yRateAsAt.Date.ToString("yyy-MM-dd") + "' AND RateWETill >='" + yRateAsAt.Date.ToString("yyy-MM-dd") + "' ";
            return NSQL.取算數目(EVar.selQuery, ESystem.譯句子("Get Exchange Rate by date"), 1M, NEnum.POP.evError);
        }

        /// <summary>
        /// Picks the OldRate 1 row with the highest RateID and returns its start date. This is the
        /// row with the largest ID, which need not be the row with the latest date.
        /// </summary>
        public static DateTime 取最後舊兌換率生效日(int iCurrencyID)
        {
            EVar.selQuery = "SELECT RateWEFrom FROM Forex WHERE RateID=(SELECT max(RateID) FROM Forex WHERE OldRate=1 AND CurrencyID=" + iCurrencyID.ToString() + ")";
            return NSQL.取日期(EVar.selQuery, ESystem.譯句子("Get last Exchange Rate Eff. Date"), new DateTime(1920, 1, 1), NEnum.POP.evError);
        }

        /// <summary>
        /// Loads country, symbol, name and smaller unit of one currency into EVar fields. CountryID
        /// resets to 0 and the text fields to empty when no row is found.
        /// </summary>
        public static void 讀貨幣(int iCurrencyID)
        {
            EVar.piCountryID = 0;
            EVar.psSymbol = "";
            EVar.psCurrencyName = "";
            EVar.psSmallerUnit = "";
            NVar.DATA_READ = false;
            EVar.selQuery = "SELECT CountryID, Symbol, CurrencyName, SmallerUnit FROM Currency WHERE CurrencyID= " + iCurrencyID.ToString();
            DataRow dr = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Currency"), NEnum.POP.evError);
            if (NVar.SUCCESS)
            {
                // Convert.ToInt32 throws InvalidCastException on DBNull, so this assumes the
                // CountryID column holds a value. The Convert.ToString calls turn DBNull into an
                // empty string.
                EVar.piCountryID = Convert.ToInt32(dr["CountryID"]);
                EVar.psSymbol = Convert.ToString(dr["Symbol"]);
                EVar.psCurrencyName = Convert.ToString(dr["CurrencyName"]);
                EVar.psSmallerUnit = Convert.ToString(dr["SmallerUnit"]);
                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Reads one dated rate of a currency, chosen by position: first, last, second-last, or the
        /// nearest before or after yPresentWEFrom. The row is copied into the EVar rate fields.
        /// 增兌換, 改兌換 and 刪兌換 depend on the ID reset to 0 when nothing matches.
        /// </summary>
        public static void 讀兌換(EEnum.Row eRateRow, int iCurrencyID, DateTime yPresentWEFrom = default(DateTime))
        {
            // Not-found defaults: ID 0, rate 1, OldRate false and two fixed placeholder dates.
            // Callers test for ID > 0 or != 0 to decide whether a neighbour exists.
            EVar.piRateID = 0;
            EVar.pdExchangeRate = 1M;
            EVar.pyRateWEFrom = new DateTime(0x7d0, 1, 1);
            EVar.pyRateWETill = new DateTime(0x81e, 12, 0x1f);
            EVar.pbOldRate = false;
            NVar.DATA_READ = false;
            // Each case matches the start date chosen by a min or max subquery. Values of
            // EEnum.Row outside these five cases set no query, so the last text left in
            // EVar.selQuery is what runs.
            switch (eRateRow)
            {
                case EEnum.Row.First:
                    EVar.selQuery = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + " AND RateWEFrom=(SELECT min(RateWEFrom) FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + ") ";
                    break;

                case EEnum.Row.Previous:
                    // Strict less-than: a row starting on yPresentWEFrom itself is never its own
                    // previous row. For starts on days 10, 20 and 30 with day 20 given, this
                    // returns the day-10 row.
                    EVar.selQuery = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + " AND RateWEFrom=(SELECT max(RateWEFrom) FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + " AND RateWEFrom <'" + yPresentWEFrom.Date.ToString("yyy-MM-dd") + "')";
                    break;

                case EEnum.Row.Next:
                    // Strict greater-than mirrors the previous case. With the same rows and day 20
                    // given, it returns the day-30 row, and with day 30 given it returns nothing.
                    EVar.selQuery = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + " AND RateWEFrom=(SELECT min(RateWEFrom) FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + " AND RateWEFrom >'" + yPresentWEFrom.Date.ToString("yyy-MM-dd") + "')";
                    break;

                case EEnum.Row.SecondLast:
                    // The inner max finds the latest start date and the outer max takes the latest
                    // one below it. Starts on days 10, 20 and 30 yield day 20, and a single row
                    // yields nothing.
                    EVar.selQuery = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + " AND RateWEFrom=(SELECT max(RateWEFrom) FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + " AND RateWEFrom <(SELECT max(RateWEFrom) FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + ")) ";
                    break;

                case EEnum.Row.Last:
                    EVar.selQuery = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + " AND RateWEFrom=(SELECT max(RateWEFrom) FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString() + ") ";
                    break;
            }
            DataRow dr = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Exchange Rate"), NEnum.POP.evError);
            if (NVar.SUCCESS)
            {
                EVar.piRateID = Convert.ToInt32(dr["RateID"]);
                EVar.pdExchangeRate = Convert.ToDecimal(dr["ExchangeRate"]);
                EVar.pyRateWEFrom = Convert.ToDateTime(dr["RateWEFrom"]);
                EVar.pyRateWETill = Convert.ToDateTime(dr["RateWETill"]);
                // OldRate is converted with Convert.ToBoolean, so the stored 0 or 1 flag becomes
                // false or true.
                EVar.pbOldRate = Convert.ToBoolean(dr["OldRate"]);
                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Gives the factor converting one currency into another on a date, as the from-rate
        /// divided by the to-rate, both taken from 取日期之兌換率. For example, from 4.0 and to 2.0 give
        /// 2.0. A negative ID on either side returns 1.
        /// </summary>
        public static decimal 算日期之貨幣兌換率(int iFromCurrencyID, int iToCurrencyID, DateTime yRateAsAt)
        {
            if ((iFromCurrencyID >= 0) && (iToCurrencyID >= 0))
            {
                decimal dFromRate = 取日期之兌換率(iFromCurrencyID, yRateAsAt);
                decimal dToRate = 取日期之兌換率(iToCurrencyID, yRateAsAt);
                // A missing rate on either side comes through as the 1 that 取日期之兌換率 passes to
                // 取算數目, so a missing from-rate of 1 against a to-rate of 2.0 gives 0.5.
                return dFromRate / dToRate;
            }
            return 1M;
        }

        /// <summary>
        /// Converts an amount between currencies on a date. It returns 0, not 1, when NVerify.查是數字
        /// rejects the amount or either ID is negative.
        /// </summary>
        public static decimal 算日期之貨幣兌換(int iFromCurrencyID, decimal mConvertAmount, int iToCurrencyID, DateTime yRateAsAt)
        {
            if ((NVerify.查是數字(mConvertAmount) && (iFromCurrencyID >= 0)) && (iToCurrencyID >= 0))
            {
                decimal dFromRate = 取日期之兌換率(iFromCurrencyID, yRateAsAt);
                decimal dToRate = 取日期之兌換率(iToCurrencyID, yRateAsAt);
                // The multiplication comes before the division. For example, amount 10 at
                // from-rate 4.0 and to-rate 2.0 gives 40 / 2 = 20.
                return (dFromRate * mConvertAmount) / dToRate;
            }
            return 0M;
        }

        /// <summary>
        /// True when the currency has at most one rate row, which includes a currency with none.
        /// Counts 0 and 1 give true and 2 gives false.
        /// </summary>
        public static bool 查唯一兌換(int iCurrencyID)
        {
            EVar.selQuery = "SELECT count(RateID) FROM Forex WHERE CurrencyID=" + iCurrencyID.ToString();
            return (NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Check is only Exchange Rate"), 0, NEnum.POP.evError) <= 1);
        }

        /// <summary>
        /// Adds a payment mode with its term, fee, charge and note when the mode text is not found.
        /// The new or existing ID is left in EVar.piPaymentID, and an existing mode is reported as
        /// an error.
        /// </summary>
        public static void 增付款(string sPaymentMode, int iPaymentTerm, decimal mPaymentFee, decimal cPaymentCharge, string tPaymentNote, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Payment");
            EVar.piPaymentID = -1;
            NVar.SUCCESS = false;
            if (!string.IsNullOrWhiteSpace(sPaymentMode))
            {
                EVar.piPaymentID = EShare.取證(EEnum.Table.PAYMENT, sPaymentMode, "", 0, 0, 0, 0, default(DateTime));
                if (EVar.piPaymentID < 0)
                {
                    EVar.piPaymentID = EShare.取下證(EEnum.Table.PAYMENT);
                    StringBuilder sbSQL = new StringBuilder();
                    sbSQL.Append("INSERT INTO Payment (PaymentID, PaymentMode, PaymentTerm, PaymentFee, PaymentCharge, PaymentNote) VALUES ");
                    sbSQL.Append("('" + EVar.piPaymentID.ToString() + "', ");
                    sbSQL.Append(NVar.SQL_N + sPaymentMode.Replace("'", "''").Trim() + "', ");
                    // Term, fee and charge are written as quoted text and rely on the database
                    // converting them to the column types.
                    sbSQL.Append("'" + iPaymentTerm.ToString() + "', ");
                    sbSQL.Append("'" + mPaymentFee.ToString() + "', ");
                    sbSQL.Append("'" + cPaymentCharge.ToString() + "', ");
                    sbSQL.Append(NVar.SQL_N + tPaymentNote.Replace("'", "''").Trim() + "')");
                    NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Payment Mode") + " '" + sPaymentMode + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Payment Mode") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Rewrites every column of an existing payment mode after the same existence and
        /// duplicate-mode checks used for units.
        /// </summary>
        public static void 改付款(int iPaymentID, string sPaymentMode, int iPaymentTerm, decimal mPaymentFee, decimal cPaymentCharge, string tPaymentNote, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Payment");
            NVar.SUCCESS = false;
            // ID 0 passes this test whatever the mode text is. A positive ID needs a non-blank
            // mode, and a negative ID always gets the blank-mode message.
            if ((iPaymentID == 0) || ((iPaymentID > 0) && !string.IsNullOrWhiteSpace(sPaymentMode)))
            {
                if (EShare.查存在(EEnum.Table.PAYMENT, iPaymentID, "", "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                {
                    if (!EShare.查存在(EEnum.Table.PAYMENT, iPaymentID, sPaymentMode, "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                    {
                        StringBuilder sbSQL = new StringBuilder();
                        sbSQL.Append("UPDATE Payment SET ");
                        sbSQL.Append("PaymentMode= " + NVar.SQL_N + sPaymentMode.Replace("'", "''").Trim() + "', ");
                        sbSQL.Append("PaymentTerm='" + iPaymentTerm.ToString() + "', ");
                        sbSQL.Append("PaymentFee='" + mPaymentFee.ToString() + "', ");
                        sbSQL.Append("PaymentCharge='" + cPaymentCharge.ToString() + "', ");
                        sbSQL.Append("PaymentNote= " + NVar.SQL_N + tPaymentNote.Replace("'", "''").Trim() + "' ");
                        sbSQL.Append("WHERE PaymentID=" + iPaymentID.ToString());
                        NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Payment Mode") + " '" + sPaymentMode + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("PaymentID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Payment Mode") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a payment mode only when 查已使用 reports no use of it in any table it checks.
        /// </summary>
        public static void 刪付款(int iPaymentID, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Payment");
            NVar.SUCCESS = false;
            if (iPaymentID != 0)
            {
                if (!EShare.查已使用(EEnum.Table.PAYMENT, iPaymentID, 0, 0, EEnum.Table.ALL))
                {
                    EVar.selQuery = "DELETE FROM Payment WHERE PaymentID=" + iPaymentID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Payment Mode") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("PaymentID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Loads mode, term, fee, charge and note into EVar fields. Numbers reset to 0 and text to
        /// empty when no row is found. A DBNull in a numeric column makes the Convert call throw.
        /// </summary>
        public static void 讀付款(int iPaymentID)
        {
            EVar.psPaymentMode = "";
            EVar.piPaymentTerm = 0;
            EVar.pmPaymentFee = 0M;
            EVar.pcPaymentCharge = 0M;
            EVar.ptPaymentNote = "";
            NVar.DATA_READ = false;
            EVar.selQuery = "SELECT PaymentMode, PaymentTerm, PaymentFee, PaymentCharge, PaymentNote FROM Payment WHERE PaymentID= " + iPaymentID.ToString();
            DataRow dr = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Payment Mode"), NEnum.POP.evError);
            if (NVar.SUCCESS)
            {
                EVar.psPaymentMode = Convert.ToString(dr["PaymentMode"]);
                EVar.piPaymentTerm = Convert.ToInt32(dr["PaymentTerm"]);
                EVar.pmPaymentFee = Convert.ToDecimal(dr["PaymentFee"]);
                EVar.pcPaymentCharge = Convert.ToDecimal(dr["PaymentCharge"]);
                EVar.ptPaymentNote = Convert.ToString(dr["PaymentNote"]);
                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Adds a shipping method with fee, charge and note, following the same find-or-insert path
        /// as 增付款. The result is left in EVar.piShipID.
        /// </summary>
        public static void 增運送(string sShipMethod, decimal mShipFee, decimal cShipCharge, string tShipNote, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Ship");
            EVar.piShipID = -1;
            NVar.SUCCESS = false;
            if (!string.IsNullOrWhiteSpace(sShipMethod))
            {
                EVar.piShipID = EShare.取證(EEnum.Table.SHIP, sShipMethod, "", 0, 0, 0, 0, default(DateTime));
                if (EVar.piShipID < 0)
                {
                    EVar.piShipID = EShare.取下證(EEnum.Table.SHIP);
                    StringBuilder sbSQL = new StringBuilder();
                    sbSQL.Append("INSERT INTO Ship (ShipID, ShipMethod, ShipFee, ShipCharge, ShipNote) VALUES ");
                    sbSQL.Append("('" + EVar.piShipID.ToString() + "', ");
                    sbSQL.Append(NVar.SQL_N + sShipMethod.Replace("'", "''").Trim() + "', ");
                    sbSQL.Append("'" + mShipFee.ToString() + "', ");
                    sbSQL.Append("'" + cShipCharge.ToString() + "', ");
                    sbSQL.Append(NVar.SQL_N + tShipNote.Replace("'", "''").Trim() + "')");
                    NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Ship Method") + " '" + sShipMethod + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Ship Method") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Rewrites every column of an existing shipping method after the existence and
        /// duplicate-method checks.
        /// </summary>
        public static void 改運送(int iShipID, string sShipMethod, decimal mShipFee, decimal cShipCharge, string tShipNote, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Ship");
            NVar.SUCCESS = false;
            // As in 改付款, ID 0 bypasses the blank-method test, while negative IDs are always
            // rejected here.
            if ((iShipID == 0) || ((iShipID > 0) && !string.IsNullOrWhiteSpace(sShipMethod)))
            {
                if (EShare.查存在(EEnum.Table.SHIP, iShipID, "", "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                {
                    if (!EShare.查存在(EEnum.Table.SHIP, iShipID, sShipMethod, "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                    {
                        StringBuilder sbSQL = new StringBuilder();
                        sbSQL.Append("UPDATE Ship SET ");
                        sbSQL.Append("ShipMethod= " + NVar.SQL_N + sShipMethod.Replace("'", "''").Trim() + "', ");
                        sbSQL.Append("ShipFee='" + mShipFee.ToString() + "', ");
                        sbSQL.Append("ShipCharge='" + cShipCharge.ToString() + "', ");
                        sbSQL.Append("ShipNote= " + NVar.SQL_N + tShipNote.Replace("'", "''").Trim() + "' ");
                        sbSQL.Append("WHERE ShipID=" + iShipID.ToString());
                        NSQL.寫(Convert.ToString(sbSQL), EVar.sPopTitle, NEnum.POP.evError);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Ship Method") + " '" + sShipMethod + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("ShipID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Ship Method") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a shipping method unless 查已使用 finds it in use.
        /// </summary>
        public static void 刪運送(int iShipID, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Ship");
            NVar.SUCCESS = false;
            if (iShipID != 0)
            {
                if (!EShare.查已使用(EEnum.Table.SHIP, iShipID, 0, 0, EEnum.Table.ALL))
                {
                    EVar.selQuery = "DELETE FROM Ship WHERE ShipID=" + iShipID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Ship Method") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("ShipID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Loads method, fee, charge and note of one shipping method into EVar fields, reset to 0
        /// or empty first.
        /// </summary>
        public static void 讀運送(int iShipID)
        {
            EVar.psShipMethod = "";
            EVar.pmShipFee = 0M;
            EVar.pcShipCharge = 0M;
            EVar.ptShipNote = "";
            NVar.DATA_READ = false;
            EVar.selQuery = "SELECT ShipMethod, ShipFee, ShipCharge, ShipNote FROM Ship WHERE ShipID= " + iShipID.ToString();
            DataRow dr = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Shipment"), NEnum.POP.evError);
            if (NVar.SUCCESS)
            {
                EVar.psShipMethod = Convert.ToString(dr["ShipMethod"]);
                EVar.pmShipFee = Convert.ToDecimal(dr["ShipFee"]);
                EVar.pcShipCharge = Convert.ToDecimal(dr["ShipCharge"]);
                EVar.ptShipNote = Convert.ToString(dr["ShipNote"]);
                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Adds an organization for a company, with its currency, notes, five images and their
        /// display sizes, unless an organization for that company is already found. The ID is left
        /// in EVar.piOrganizationID.
        /// </summary>
        public static void 增組織(int iCompanyID, int iCurrencyID, string tOrganizationNote, string tLocationContact, byte[] gLogo, byte[] gArtisticName, byte[] gAccreditor, byte[] gCertificationBody, byte[] gTradeMark, int iLogoWidth, int iLogoHeight, int iArtisticNameWidth, int iArtisticNameHeight, int iAccreditorWidth, int iAccreditorHeight, int iCertificationBodyWidth, int iCertificationBodyHeight, int iTradeMarkWidth, int iTradeMarkHeight, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            // The title is stored untranslated here and passed through ESystem.譯句子 only at the
            // MessageBox calls below.
            EVar.sPopTitle = "Add Organization";
            EVar.piOrganizationID = -1;
            NVar.SUCCESS = false;
            if (iCompanyID > 0)
            {
                // The lookup is by company ID alone, so each company can hold at most one
                // organization through this method.
                EVar.piOrganizationID = EShare.取證(EEnum.Table.ORGANIZATION, "", "", iCompanyID, 0, 0, 0, default(DateTime));
                if (EVar.piOrganizationID < 0)
                {
                    EVar.piOrganizationID = EShare.取下證(EEnum.Table.ORGANIZATION);
                    StringBuilder sbSQL = new StringBuilder();
                    sbSQL.Append("INSERT INTO Organization (OrganizationID, CompanyID, CurrencyID, OrganizationNote, LocationContact, Logo, ArtisticName, Accreditor, CertificationBody, TradeMark, LogoWidth, LogoHeight, ArtisticNameWidth, ArtisticNameHeight, AccreditorWidth, AccreditorHeight, CertificationBodyWidth, CertificationBodyHeight, TradeMarkWidth, TradeMarkHeight) VALUES ");
                    sbSQL.Append("('" + EVar.piOrganizationID.ToString() + "', ");
                    sbSQL.Append("'" + iCompanyID.ToString() + "', ");
                    sbSQL.Append("'" + iCurrencyID.ToString() + "', ");
                    sbSQL.Append(NVar.SQL_N + tOrganizationNote.Replace("'", "''").Trim() + "', ");
                    sbSQL.Append(NVar.SQL_N + tLocationContact.Replace("'", "''").Trim() + "', ");
                    // The five images are not put into the SQL text. They are named as @
                    // parameters, and the byte arrays are handed to EShare.寫_含圖像 alongside the
                    // statement.
                    sbSQL.Append("@Logo, @ArtisticName, @Accreditor, @CertificationBody, @TradeMark, ");
                    sbSQL.Append("'" + iLogoWidth.ToString() + "', ");
                    sbSQL.Append("'" + iLogoHeight.ToString() + "', ");
                    sbSQL.Append("'" + iArtisticNameWidth.ToString() + "', ");
                    sbSQL.Append("'" + iArtisticNameHeight.ToString() + "', ");
                    sbSQL.Append("'" + iAccreditorWidth.ToString() + "', ");
                    sbSQL.Append("'" + iAccreditorHeight.ToString() + "', ");
                    sbSQL.Append("'" + iCertificationBodyWidth.ToString() + "', ");
                    sbSQL.Append("'" + iCertificationBodyHeight.ToString() + "', ");
                    sbSQL.Append("'" + iTradeMarkWidth.ToString() + "', ");
                    sbSQL.Append("'" + iTradeMarkHeight.ToString() + "')");
                    EShare.寫_含圖像(EEnum.Table.ORGANIZATION, Convert.ToString(sbSQL), EVar.sPopTitle, gLogo, gArtisticName, gAccreditor, gCertificationBody, gTradeMark, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show("CompanyID  existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("CompanyID MUST NOT Zero.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Rewrites all organization columns, including the discontinued flag and the five images
        /// with their sizes, for an existing OrganizationID.
        /// </summary>
        public static void 改組織(int ORGANIZATION_ID, int iCompanyID, int iCurrencyID, string tOrganizationNote, string tLocationContact, bool bDisconOrganization, byte[] gLogo, byte[] gArtisticName, byte[] gAccreditor, byte[] gCertificationBody, byte[] gTradeMark, int iLogoWidth, int iLogoHeight, int iArtisticNameWidth, int iArtisticNameHeight, int iAccreditorWidth, int iAccreditorHeight, int iCertificationBodyWidth, int iCertificationBodyHeight, int iTradeMarkWidth, int iTradeMarkHeight, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = "Correct Organization";
            NVar.SUCCESS = false;
            // OrganizationID 0 is accepted, while CompanyID must be positive.
            if ((ORGANIZATION_ID >= 0) && (iCompanyID > 0))
            {
                if (EShare.查存在(EEnum.Table.ORGANIZATION, ORGANIZATION_ID, "", "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                {
                    // The second check passes the company ID. A true result is reported as an
                    // existing organization and blocks the update, which enforces the same
                    // one-organization-per-company rule as 增組織.
                    if (!EShare.查存在(EEnum.Table.ORGANIZATION, ORGANIZATION_ID, "", "", iCompanyID, 0, 0, 0, default(DateTime), EEnum.Exist.LEAD_ID))
                    {
                        StringBuilder sbSQL = new StringBuilder();
                        sbSQL.Append("UPDATE Organization SET ");
                        sbSQL.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                        sbSQL.Append("CurrencyID='" + iCurrencyID.ToString() + "', ");
                        sbSQL.Append("OrganizationNote= " + NVar.SQL_N + tOrganizationNote.Replace("'", "''").Trim() + "', ");
                        sbSQL.Append("LocationContact=" + NVar.SQL_N + tLocationContact.Replace("'", "''").Trim() + "', ");
                        // NConvert.翻是否為一零 turns the boolean into the text written for the
                        // DisconOrganization column.
                        sbSQL.Append("DisconOrganization='" + NConvert.翻是否為一零(bDisconOrganization) + "', ");
                        // Every image column is overwritten from the arrays given, so a caller
                        // changing only text must pass the current images back in.
                        sbSQL.Append("Logo=@Logo, ArtisticName=@ArtisticName, Accreditor=@Accreditor, CertificationBody=@CertificationBody, TradeMark=@TradeMark, ");
                        sbSQL.Append("LogoWidth='" + iLogoWidth.ToString() + "', ");
                        sbSQL.Append("LogoHeight='" + iLogoHeight.ToString() + "', ");
                        sbSQL.Append("ArtisticNameWidth='" + iArtisticNameWidth.ToString() + "', ");
                        sbSQL.Append("ArtisticNameHeight='" + iArtisticNameHeight.ToString() + "', ");
                        sbSQL.Append("AccreditorWidth='" + iAccreditorWidth.ToString() + "', ");
                        sbSQL.Append("AccreditorHeight='" + iAccreditorHeight.ToString() + "', ");
                        sbSQL.Append("CertificationBodyWidth='" + iCertificationBodyWidth.ToString() + "', ");
                        sbSQL.Append("CertificationBodyHeight='" + iCertificationBodyHeight.ToString() + "', ");
                        sbSQL.Append("TradeMarkWidth='" + iTradeMarkWidth.ToString() + "', ");
                        sbSQL.Append("TradeMarkHeight='" + iTradeMarkHeight.ToString() + "' ");
                        sbSQL.Append("WHERE OrganizationID=" + ORGANIZATION_ID.ToString());
                        EShare.寫_含圖像(EEnum.Table.ORGANIZATION, Convert.ToString(sbSQL), ESystem.譯句子(EVar.sPopTitle), gLogo, gArtisticName, gAccreditor, gCertificationBody, gTradeMark, NEnum.POP.evError);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Organization") + " existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("OrganizationID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("OrganizationID and CompanyID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes an organization only when 查已使用 reports it unused. Only the Organization row is
        /// removed.
        /// </summary>
        public static void 刪組織(int ORGANIZATION_ID, NEnum.POP ePopMessage = NEnum.POP.evError)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Organization");
            NVar.SUCCESS = false;
            if (ORGANIZATION_ID != 0)
            {
                if (!EShare.查已使用(EEnum.Table.ORGANIZATION, ORGANIZATION_ID, 0, 0, EEnum.Table.ALL))
                {
                    EVar.selQuery = "DELETE FROM Organization WHERE OrganizationID=" + ORGANIZATION_ID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle, NEnum.POP.evError);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Organization") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("OrganizationID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Loads organization and company details from the vOrganization_Communication view, which
        /// joins data the Organization table alone does not hold, such as company code, name,
        /// branch and mail address. The not-found default for EVar.piCurrencyID is -1 rather than
        /// 0.
        /// </summary>
        public static void 讀組織(int ORGANIZATION_ID)
        {
            EVar.piFieldID = 0;
            EVar.piCurrencyID = -1;
            EVar.piCompanyID = 0;
            EVar.piCommunicationID = 0;
            EVar.psCompanyCode = "";
            EVar.psCompanyName = "";
            EVar.psCompanyBranch = "";
            EVar.psRegistrationNo = "";
            EVar.ptOrganizationNote = "";
            EVar.ptMailAddress = "";
            EVar.pbDisconOrganization = false;
            NVar.DATA_READ = false;
            EVar.selQuery = "SELECT FieldID, CurrencyID, CompanyID, CommunicationID, CompanyCode, CompanyName, CompanyBranch, RegistrationNo, OrganizationNote, LocationContact, MailAddress, DisconOrganization FROM vOrganization_Communication WHERE OrganizationID= " + ORGANIZATION_ID.ToString();
            DataRow dr = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Organization"), NEnum.POP.evError);
            if (NVar.SUCCESS)
            {
                EVar.piFieldID = Convert.ToInt32(dr["FieldID"]);
                EVar.piCurrencyID = Convert.ToInt32(dr["CurrencyID"]);
                EVar.piCompanyID = Convert.ToInt32(dr["CompanyID"]);
                EVar.piCommunicationID = Convert.ToInt32(dr["CommunicationID"]);
                EVar.psCompanyCode = Convert.ToString(dr["CompanyCode"]);
                EVar.psCompanyName = Convert.ToString(dr["CompanyName"]);
                EVar.psCompanyBranch = Convert.ToString(dr["CompanyBranch"]);
                EVar.psRegistrationNo = Convert.ToString(dr["RegistrationNo"]);
                EVar.ptOrganizationNote = Convert.ToString(dr["OrganizationNote"]);
                EVar.ptLocationContact = Convert.ToString(dr["LocationContact"]);
                EVar.ptMailAddress = Convert.ToString(dr["MailAddress"]);
                // DisconOrganization is read back as a boolean, the reverse of the conversion 改組織
                // applies when writing it.
                EVar.pbDisconOrganization = Convert.ToBoolean(dr["DisconOrganization"]);
                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Loads the width and height of the five organization images together with the image
        /// bytes. Sizes reset to 0 and images to null when no row is found.
        /// </summary>
        public static void 讀組織標誌尺寸(int ORGANIZATION_ID)
        {
            EVar.piLogoWidth = 0;
            EVar.piLogoHeight = 0;
            EVar.piArtisticNameWidth = 0;
            EVar.piArtisticNameHeight = 0;
            EVar.piAccreditorWidth = 0;
            EVar.piAccreditorHeight = 0;
            EVar.piCertificationBodyWidth = 0;
            EVar.piCertificationBodyHeight = 0;
            EVar.piTradeMarkWidth = 0;
            EVar.piTradeMarkHeight = 0;
            EVar.pgLogo = null;
            EVar.pgArtisticName = null;
            EVar.pgAccreditor = null;
            EVar.pgCertificationBody = null;
            EVar.pgTradeMark = null;
            NVar.DATA_READ = false;
            EVar.selQuery = "SELECT LogoWidth, LogoHeight, ArtisticNameWidth, ArtisticNameHeight, AccreditorWidth, AccreditorHeight, CertificationBodyWidth, CertificationBodyHeight, TradeMarkWidth, TradeMarkHeight, Logo, ArtisticName, Accreditor, CertificationBody, TradeMark FROM Organization WHERE OrganizationID=" + ORGANIZATION_ID.ToString();
            DataRow dr = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Organization Mark's size"), NEnum.POP.evError);
            if (NVar.SUCCESS)
            {
                EVar.piLogoWidth = Convert.ToInt32(dr["LogoWidth"]);
                EVar.piLogoHeight = Convert.ToInt32(dr["LogoHeight"]);
                EVar.piArtisticNameWidth = Convert.ToInt32(dr["ArtisticNameWidth"]);
                EVar.piArtisticNameHeight = Convert.ToInt32(dr["ArtisticNameHeight"]);
                EVar.piAccreditorWidth = Convert.ToInt32(dr["AccreditorWidth"]);
                EVar.piAccreditorHeight = Convert.ToInt32(dr["AccreditorHeight"]);
                EVar.piCertificationBodyWidth = Convert.ToInt32(dr["CertificationBodyWidth"]);
                EVar.piCertificationBodyHeight = Convert.ToInt32(dr["CertificationBodyHeight"]);
                EVar.piTradeMarkWidth = Convert.ToInt32(dr["TradeMarkWidth"]);
                EVar.piTradeMarkHeight = Convert.ToInt32(dr["TradeMarkHeight"]);
                // The direct (byte[]) casts require every image column to hold data. A NULL column
                // arrives as DBNull, and the cast throws InvalidCastException before
                // NVar.DATA_READ is set.
                EVar.pgLogo = (byte[])dr["Logo"];
                EVar.pgArtisticName = (byte[])dr["ArtisticName"];
                EVar.pgAccreditor = (byte[])dr["Accreditor"];
                EVar.pgCertificationBody = (byte[])dr["CertificationBody"];
                EVar.pgTradeMark = (byte[])dr["TradeMark"];
                NVar.DATA_READ = true;
            }
        }
    }
}
