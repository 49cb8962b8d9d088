/*
 * Reads and writes small settings and lookup tables (DBVersion, AutoNumber, Optional, Page,
 * MailServer, and name lists such as ReportType, Department or City) by building SQL text and
 * passing it to NSQL. No state is kept here. Each method sets EVar.sPopTitle as its caption, every
 * write method clears NVar.SUCCESS first, and ids, query text and read results are left in EVar
 * and NVar members for the caller. Add methods insert under an EShare.取下證 id only when EShare.取證
 * finds no match. Correct methods check that the id exists and the name is free. Most delete
 * methods refuse rows that EShare.查已使用 reports in use.
 */
using System;
using System.Data;
using System.Text;
using System.Windows.Forms;
using ObvoVikControl;
using CalvaFen;

namespace Eagle2CSClass
{
    public static class ESupport
    {
        //值
        internal enum eDecimal { QUANTITY, MATERIAL_QUANTITY, PRODUCT_QUANTITY, CURRENCY, SMALLER_UNIT, UNIT_PRICE, UNIT_COST, PERCENT, EXCHANGE_RATE };

        /// <summary>
        /// Writes three version parts into DBVersion as quoted strings. For example, (2, 0, 1)
        /// gives Major='2', Minor='0', Build='1'. The statement has no WHERE clause, so every
        /// DBVersion row receives the same values.
        /// </summary>
        public static void 改資料庫版本(int iMajor, int iMinor, int iBuild, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            // The caption stays in EVar.sPopTitle after the method returns. It is used both for
            // the message box below and as the title passed to NSQL.寫.
            EVar.sPopTitle = ESystem.譯句子("Correct DBVersion");
            // Cleared first, so a caller that checks NVar.SUCCESS after rejected input sees false
            // rather than a value left over from an earlier call.
            NVar.SUCCESS = false;

            // Major must be positive, while Minor and Build may be zero. A zero or negative Major,
            // or a negative Minor or Build, writes nothing and only shows the message below.
            if ((iMajor > 0) && (iMinor >= 0) && (iBuild >= 0))
            {
                StringBuilder sbWrite = new StringBuilder();

                sbWrite.Append("UPDATE DBVersion SET ");
                sbWrite.Append("Major='" + iMajor.ToString() + "', ");
                sbWrite.Append("Minor='" + iMinor.ToString() + "', ");
                sbWrite.Append("Build='" + iBuild.ToString() + "' ");

                // On this path the method does not set NVar.SUCCESS to true itself; the flag is
                // left as cleared above when the statement is handed to NSQL.寫.
                NSQL.寫(Convert.ToString(sbWrite), EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Version") + " MUST NOT zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Stamps the install date into DBVersion. Only the date part of yInstallDate is used. The
        /// WHERE clause limits the update to rows whose InstallDate still equals the literal shown,
        /// so once another date has been stored, later calls match no row and change nothing.
        /// </summary>
        public static void 改資料庫版本_安裝日(DateTime yInstallDate, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct DBVersion Install Date");
            NVar.SUCCESS = false;

            // The finished statement is kept in EVar.selQuery, which every query-building method
            // in this class overwrites, so it must be read before the next such call.
            EVar.selQuery = "UPDATE DBVersion SET InstallDate='" + yInstallDate.Date.ToString("yyy-MM-dd") + "' WHERE InstallDate='2010-01-01' ";

            NSQL.寫(EVar.selQuery, EVar.sPopTitle);
        }

        /// <summary>
        /// Returns the version as dotted text that the database builds. The concatenation syntax
        /// therefore depends on NVar.ENUM_DATABASE_TYPE.
        /// </summary>
        public static string 取資料庫版本()
        {
            // SQL Server joins strings with + and needs each number cast to text first. Every
            // other database type takes the || branch below.
            if (NVar.ENUM_DATABASE_TYPE == NEnum.DB_TYPE.SQL_SERVER)
            {
                // NVar.SQL_TOP comes before the column expression and NVar.SQL_LIMIT after the
                // table name, the same pair that 取資料庫版本值 uses.
                EVar.selQuery = "SELECT " + NVar.SQL_TOP + " CAST(Major AS varchar(1)) + '.' + CAST(Minor AS varchar(1)) + '.' + CAST(Build AS varchar(1)) FROM DBVersion " + NVar.SQL_LIMIT;
            }
            else
            {
                EVar.selQuery = "SELECT " + NVar.SQL_TOP + " Major || '.' || Minor || '.' || Build FROM DBVersion " + NVar.SQL_LIMIT;
            }

            // The third argument, "2.0.1", is handed to NSQL.取字串 as its default. It lines up with
            // the 201 default of 取資料庫版本值.
            return NSQL.取字串(EVar.selQuery, ESystem.譯整段句子("DB Version"), "2.0.1");
        }

        /// <summary>
        /// Packs the version into one integer inside the database: Major*100 + Minor*10 + Build, so
        /// 2.0.1 gives 200 + 0 + 1 = 201. Versions map to distinct numbers only while Minor and
        /// Build stay within 0 to 9; for example, 2.1.0 and 2.0.10 both give 210.
        /// </summary>
        public static int 取資料庫版本值()
        {
            // No database-type branch is needed here, because the arithmetic is written the same
            // way for every type.
            EVar.selQuery = "SELECT " + NVar.SQL_TOP + " Major*100 + Minor*10 + Build FROM DBVersion " + NVar.SQL_LIMIT;

            // The default 201 equals the packed form of the "2.0.1" default used by 取資料庫版本.
            return NSQL.取算整數(EVar.selQuery, ESystem.譯整段句子("DB Version"), 201);
        }

        //讀入資料庫
        public static void 維自動號碼(int ORGANIZATION_ID, string sNumberName, string sFirstNo, int iPrefixLength, int iDigitLength, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            // Creates or updates the numbering rule for one NumberName under the given
            // organization. The rule is a starting number plus prefix and digit lengths, which
            // 讀自動號碼 reads back.
            EVar.sPopTitle = ESystem.譯句子("Maintain AutoNumber");
            NVar.SUCCESS = false;

            // A null, empty or whitespace-only name writes nothing and leaves NVar.SUCCESS false.
            if (!string.IsNullOrWhiteSpace(sNumberName))
            {
                StringBuilder sbWrite = new StringBuilder();

                // The lookup passes the name and ORGANIZATION_ID. A negative id means no matching
                // row and sends control to the insert branch; any other value selects the update.
                // The id stays in EVar.piNumberID for the caller.
                EVar.piNumberID = EShare.取證(EEnum.Table.AUTO_NUMBER, sNumberName, "", ORGANIZATION_ID);

                if (EVar.piNumberID < 0)
                {
                    // The new id comes from EShare.取下證. For example, if the lookup gives -1 and
                    // EShare.取下證 gives 7, the row is inserted with NumberID '7'.
                    EVar.piNumberID = EShare.取下證(EEnum.Table.AUTO_NUMBER);

                    sbWrite.Append("INSERT INTO AutoNumber (NumberID, OrganizationID, NumberName, FirstNo, PrefixLength, DigitLength) VALUES ");
                    sbWrite.Append("('" + EVar.piNumberID.ToString() + "', ");
                    sbWrite.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    // Single quotes are doubled before trimming, so A'B goes into the text as A''B
                    // and is stored as A'B. NVar.SQL_N supplies each opening quote, because only
                    // the closing quote is appended here.
                    sbWrite.Append(NVar.SQL_N + sNumberName.Replace("'", "''").Trim() + "', ");
                    // sFirstNo gets the same quote doubling and trimming. A null sFirstNo throws
                    // at Replace before anything is written.
                    sbWrite.Append(NVar.SQL_N + sFirstNo.Replace("'", "''").Trim() + "', ");
                    sbWrite.Append("'" + iPrefixLength.ToString() + "', ");
                    sbWrite.Append("'" + iDigitLength.ToString() + "')");
                }
                else
                {
                    // The update keeps NumberName and OrganizationID as stored and rewrites only
                    // the starting number and the two lengths.
                    sbWrite.Append("UPDATE AutoNumber SET ");
                    sbWrite.Append("FirstNo= " + NVar.SQL_N + sFirstNo.Replace("'", "''").Trim() + "', ");
                    sbWrite.Append("PrefixLength='" + iPrefixLength.ToString() + "', ");
                    sbWrite.Append("DigitLength='" + iDigitLength.ToString() + "' ");
                    // The row is found by the id returned from the lookup, not by the name.
                    sbWrite.Append("WHERE NumberID=" + EVar.piNumberID.ToString());
                }

                NSQL.寫(Convert.ToString(sbWrite), EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Number Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Loads the numbering rule for one kind of document into EVar.psFirstNo,
        /// EVar.piPrefixLength and EVar.piDigitLength for NVar.ORGANIZATION_ID. Built-in defaults
        /// are set first and are replaced only when a stored AutoNumber row is read.
        /// </summary>
        public static void 讀自動號碼(EEnum.AutoNumber eAutoNumber)
        {
            // The caption is stored untranslated here and translated only when it is passed to the
            // row read below.
            EVar.sPopTitle = "Read Auto Number";

            string sCode = "";

            // The organization id is left-padded to two digits and followed by 000001.
            // Organization 3 gives 03000001, while 123 is already longer than two digits and gives
            // 123000001.
            string sOrgFirstNo = NVar.ORGANIZATION_ID.ToString().PadLeft(2, '0') + "000001";

            switch (eAutoNumber)
            {
                // Employee numbers use a shorter tail: organization 3 gives E030001 rather than
                // the eight-character form used below.
                case EEnum.AutoNumber.EMPLOYEE_NO:
                    { sCode = "Employee No"; EVar.psFirstNo = "E" + NVar.ORGANIZATION_ID.ToString().PadLeft(2, '0') + "0001"; break; }
                case EEnum.AutoNumber.ITEM_CODE:
                    { sCode = "Item Code"; EVar.psFirstNo = "0001"; break; }
                // Each document kind puts one letter in front of the padded number. For example,
                // PURCHASE_NO for organization 3 gives P03000001, and INVOICE_NO gives I03000001.
                case EEnum.AutoNumber.OFFER_NO:
                    { sCode = "Offer No"; EVar.psFirstNo = "F" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.PURCHASE_NO:
                    { sCode = "Purchase No"; EVar.psFirstNo = "P" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.DELIVERY_NO:
                    { sCode = "Delivery No"; EVar.psFirstNo = "D" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.INVOICE_NO:
                    { sCode = "Invoice No"; EVar.psFirstNo = "I" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.SALE_NO:
                    { sCode = "Sale No"; EVar.psFirstNo = "S" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.RECEIPT_NO:
                    { sCode = "Receipt No"; EVar.psFirstNo = "R" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.PAYMENT_VOUCHER_NO:
                    { sCode = "Payment Voucher No"; EVar.psFirstNo = "V" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.DISCREPANCY_NO:
                    { sCode = "Discrepancy No"; EVar.psFirstNo = "Y" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.DEBIT_NO:
                    { sCode = "Debit No"; EVar.psFirstNo = "B" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.RETURN_NO:
                    { sCode = "Return No"; EVar.psFirstNo = "T" + sOrgFirstNo; break; }
                case EEnum.AutoNumber.DISPOSE_NO:
                    { sCode = "Dispose No"; EVar.psFirstNo = "L" + sOrgFirstNo; break; }
                // An enum value not listed above leaves sCode empty and gets an X-prefixed
                // default.
                default:
                    { EVar.psFirstNo = "X" + sOrgFirstNo; break; }
            }

            // Item codes get no prefix and zero lengths. Employee numbers get prefix length 1 and
            // four digits, matching the E and the 0001 tail. Every other kind gets 1 and 6,
            // matching its letter and the 000001 tail.
            if (eAutoNumber == EEnum.AutoNumber.ITEM_CODE)
            {
                EVar.piPrefixLength = 0;
                EVar.piDigitLength = 0;
            }
            else
            {
                EVar.piPrefixLength = 1;

                if (eAutoNumber == EEnum.AutoNumber.EMPLOYEE_NO)
                {
                    EVar.piDigitLength = 4;
                }
                else
                {
                    EVar.piDigitLength = 6;
                }
            }


            // Cleared before the read, so a caller can tell stored values (true) from the defaults
            // set above (false).
            NVar.DATA_READ = false;

            // sCode is the display name chosen in the switch and must equal the NumberName written
            // by 維自動號碼, for example "Purchase No"; otherwise no row matches and the defaults stay.
            EVar.selQuery = "SELECT FirstNo, PrefixLength, DigitLength FROM AutoNumber WHERE NumberName=" + NVar.SQL_N + sCode + "' AND OrganizationID=" + NVar.ORGANIZATION_ID.ToString();

            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子(EVar.sPopTitle));
            // The SUCCESS flag set by the row read decides whether the row can be used. drData is
            // read only on that path.
            if (NVar.SUCCESS)
            {
                // Convert.ToInt32 throws when a stored length is DBNull or not numeric, so the
                // rows written by 維自動號碼 are expected to carry both lengths.
                EVar.psFirstNo = Convert.ToString(drData["FirstNo"]);
                EVar.piPrefixLength = Convert.ToInt32(drData["PrefixLength"]);
                EVar.piDigitLength = Convert.ToInt32(drData["DigitLength"]);
                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Uses the same defaults and read as the enum overload, but is keyed by the NumberName
        /// text and an explicit organization id instead of NVar.ORGANIZATION_ID.
        /// </summary>
        public static void 讀自動號碼(string sNumberName, int ORGANIZATION_ID)
        {
            // Padding works as in the enum overload: organization 5 gives 05000001, so "Sale No"
            // defaults to S05000001.
            string sOrgFirstNo = ORGANIZATION_ID.ToString().PadLeft(2, '0') + "000001";

            // The switch compares the exact text, case included, so "purchase no" falls to the X
            // default. The query below trims the name, so a name with surrounding spaces takes the
            // X default here but can still find its stored row.
            switch (sNumberName)
            {
                case "Employee No":
                    { EVar.psFirstNo = "E" + ORGANIZATION_ID.ToString().PadLeft(2, '0') + "0001"; break; }
                case "Item Code":
                    { EVar.psFirstNo = "0001"; break; }
                case "Offer No":
                    { EVar.psFirstNo = "F" + sOrgFirstNo; break; }
                case "Purchase No":
                    { EVar.psFirstNo = "P" + sOrgFirstNo; break; }
                case "Delivery No":
                    { EVar.psFirstNo = "D" + sOrgFirstNo; break; }
                case "Invoice No":
                    { EVar.psFirstNo = "I" + sOrgFirstNo; break; }
                case "Sale No":
                    { EVar.psFirstNo = "S" + sOrgFirstNo; break; }
                case "Receipt No":
                    { EVar.psFirstNo = "R" + sOrgFirstNo; break; }
                case "Payment Voucher No":
                    { EVar.psFirstNo = "V" + sOrgFirstNo; break; }
                case "Discrepancy No":
                    { EVar.psFirstNo = "Y" + sOrgFirstNo; break; }
                case "Debit No":
                    { EVar.psFirstNo = "B" + sOrgFirstNo; break; }
                case "Return No":
                    { EVar.psFirstNo = "T" + sOrgFirstNo; break; }
                case "Dispose No":
                    { EVar.psFirstNo = "L" + sOrgFirstNo; break; }
                 default:
                    { EVar.psFirstNo = "X" + sOrgFirstNo; break; }
            }

            // The lengths follow the enum overload: "Item Code" gets 0 and 0, "Employee No" gets 1
            // and 4, and any other name gets 1 and 6.
            if (sNumberName == "Item Code")
            {
                EVar.piPrefixLength = 0;
                EVar.piDigitLength = 0;
            }
            else
            {
                EVar.piPrefixLength = 1;

                if (sNumberName == "Employee No")
                {
                    EVar.piDigitLength = 4;
                }
                else
                {
                    EVar.piDigitLength = 6;
                }
            }


            // As in the enum overload, this is false until a stored row replaces the defaults.
            NVar.DATA_READ = false;

            // Unlike the enum overload, the name here is quote-doubled and trimmed before it
            // enters the query, because it comes from the caller rather than from a fixed list.
            EVar.selQuery = "SELECT FirstNo, PrefixLength, DigitLength FROM AutoNumber WHERE NumberName= " + NVar.SQL_N + sNumberName.Replace("'", "''").Trim() + "' AND OrganizationID=" + ORGANIZATION_ID.ToString();

            DataRow drData = NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Auto Number"));
            // Stored values replace the defaults, and DATA_READ becomes true, only when
            // NVar.SUCCESS holds after the row read, as in the enum overload.
            if (NVar.SUCCESS)
            {
                EVar.psFirstNo = Convert.ToString(drData["FirstNo"]);
                EVar.piPrefixLength = Convert.ToInt32(drData["PrefixLength"]);
                EVar.piDigitLength = Convert.ToInt32(drData["DigitLength"]);
                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Reports whether an AutoNumber row exists for this name under NVar.ORGANIZATION_ID,
        /// without reading its values. Unlike the string overload of 讀自動號碼, it takes no
        /// organization argument.
        /// </summary>
        public static bool 查自動號碼已設(string sNumberName)
        {
            // The text starts at the column list with no SELECT keyword and is handed to NSQL.查有無
            // in that form. The third argument there is false.
            EVar.selQuery = " FirstNo FROM AutoNumber WHERE NumberName= " + NVar.SQL_N + sNumberName.Replace("'", "''").Trim() + "' AND OrganizationID=" + NVar.ORGANIZATION_ID.ToString();

            return NSQL.查有無(EVar.selQuery, ESystem.譯句子("Verify Auto Number had set"), false);
        }


        /// <summary>
        /// Creates or updates one Optional setting for NVar.ORGANIZATION_ID, keyed by sOptionKey.
        /// The value is always written as text, so booleans and numbers are stored as strings such
        /// as "True" or "2".
        /// </summary>
        public static void 維選擇(string sOptionKey, string sOptionValue, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Maintain Optional");
            NVar.SUCCESS = false;

            // A blank key writes nothing and only shows the message below, whatever ePopMessage
            // is.
            if (!string.IsNullOrWhiteSpace(sOptionKey))
            {
                StringBuilder sbWrite = new StringBuilder();

                // A negative id from the lookup means the key has no row yet for this
                // organization.
                EVar.piOptionID = EShare.取證(EEnum.Table.OPTIONAL, sOptionKey, "", NVar.ORGANIZATION_ID);

                if (EVar.piOptionID < 0)
                {
                    // The new OptionID comes from EShare.取下證 and stays in EVar.piOptionID after
                    // the insert.
                    EVar.piOptionID = EShare.取下證(EEnum.Table.OPTIONAL);

                    sbWrite.Append("INSERT INTO Optional (OptionID, OrganizationID, OptionKey, OptionValue) VALUES ");
                    sbWrite.Append("('" + EVar.piOptionID.ToString() + "', ");
                    sbWrite.Append("'" + NVar.ORGANIZATION_ID.ToString() + "', ");
                    sbWrite.Append(NVar.SQL_N + sOptionKey.Replace("'", "''").Trim() + "', ");
                    // sOptionValue is quote-doubled and trimmed like the key, so leading or
                    // trailing spaces in a setting are not kept, and a null value throws at
                    // Replace.
                    sbWrite.Append(NVar.SQL_N + sOptionValue.Replace("'", "''").Trim() + "')");
                }
                else
                {
                    // An existing key only has its value replaced; OptionKey and OrganizationID
                    // stay as stored.
                    sbWrite.Append("UPDATE Optional SET OptionValue= " + NVar.SQL_N + sOptionValue.Replace("'", "''").Trim() + "' WHERE OptionID=" + EVar.piOptionID.ToString());
                }

                NSQL.寫(Convert.ToString(sbWrite), EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Option Key") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Returns the stored value for a setting key under NVar.ORGANIZATION_ID. The query is
        /// built first; the switch only picks the default string handed to NSQL.取字串 and does not
        /// change the query.
        /// </summary>
        public static string 取選擇值(string sOptionKey)
        {
            string sDefaultValue = null;
            EVar.selQuery = "SELECT OptionValue FROM Optional WHERE OptionKey= " + NVar.SQL_N + sOptionKey.Replace("'", "''").Trim() + "' AND OrganizationID=" + NVar.ORGANIZATION_ID.ToString();

            // Keys are matched exactly. Check boxes and radio buttons default to "True" or
            // "False", numeric boxes to digit strings, text boxes to words or empty text, and any
            // key not listed gets "dMyy ddd".
            switch (sOptionKey)
            {
                case "chkProductFee": { sDefaultValue = "False"; break; }
                case "numFee": { sDefaultValue = "0"; break; }
                case "chkLockFee": { sDefaultValue = "True"; break; }
                case "chkProductCharge": { sDefaultValue = "False"; break; }
                case "nudCharge": { sDefaultValue = "0"; break; }
                case "nudChargeStep": { sDefaultValue = "0"; break; }
                case "chkLockCharge": { sDefaultValue = "True"; break; }
                case "chkOfferTax": { sDefaultValue = "False"; break; }
                case "nudTax": { sDefaultValue = "0"; break; }
                case "nudTaxStep": { sDefaultValue = "0"; break; }
                case "chkLockTax": { sDefaultValue = "True"; break; }
                case "chkOfferGST": { sDefaultValue = "False"; break; }
                case "nudGST": { sDefaultValue = "0"; break; }
                case "nudGSTStep": { sDefaultValue = "0"; break; }
                case "chkLockGST": { sDefaultValue = "True"; break; }
                case "chkSurcharge": { sDefaultValue = "False"; break; }
                case "numSurcharge": { sDefaultValue = "0"; break; }
                case "chkLockSurcharge": { sDefaultValue = "True"; break; }
                case "chkOrderDiscount": { sDefaultValue = "False"; break; }
                case "nudDiscount": { sDefaultValue = "0"; break; }
                case "nudDiscountStep": { sDefaultValue = "0"; break; }
                case "chkLockDiscount": { sDefaultValue = "True"; break; }
                case "chkLockPrice": { sDefaultValue = "False"; break; }
                case "chkLockPayment": { sDefaultValue = "False"; break; }
                case "chkLockShip": { sDefaultValue = "False"; break; }
                // Each prefix and suffix pair defaults to opposite values, so with nothing stored
                // exactly one of the two reads "True".
                case "radPrefixCurrency": { sDefaultValue = "True"; break; }
                case "radSuffixCurrency": { sDefaultValue = "False"; break; }
                case "radPrefixSmallerUnit": { sDefaultValue = "True"; break; }
                case "radSuffixSmallerUnit": { sDefaultValue = "False"; break; }
                case "numAmountExample": { sDefaultValue = "1234567.89"; break; }
                case "txtJoin": { sDefaultValue = "And"; break; }
                case "txtEnding": { sDefaultValue = "Only"; break; }
                case "dfbDateFormat": { sDefaultValue = ""; break; }
                // A key with the |Index suffix is a separate setting from the same key without it,
                // and each has its own default.
                case "dfbDateFormat|Index": { sDefaultValue = "0"; break; }
                case "rfbReportDateFormat": { sDefaultValue = ""; break; }
                case "rfbReportDateFormat|Index": { sDefaultValue = "0"; break; }
                case "afbAddressFormat": { sDefaultValue = ""; break; }
                case "afbAddressFormat|Index": { sDefaultValue = "1"; break; }
                case "txtComma": { sDefaultValue = ""; break; }
                case "radmm": { sDefaultValue = "False"; break; }
                case "radInch": { sDefaultValue = "True"; break; }
                case "chkShowToolTip": { sDefaultValue = "True"; break; }
                case "chkInventoryDateMustSequent": { sDefaultValue = "False"; break; }
                case "chkShowNebulaURL": { sDefaultValue = "True"; break; }
                case "chkLetterHeadImage": { sDefaultValue = "False"; break; }
                // These decimal defaults match the fallback lengths in 取選擇值_小數點: 0 for the
                // quantity kinds and the smaller unit, 2 for currency, unit price and unit cost, 1
                // for percent and 6 for exchange rate. Keep both lists in step.
                case "nudQuantityDecimal": { sDefaultValue = "0"; break; }
                case "nudMaterialQuantityDecimal": { sDefaultValue = "0"; break; }
                case "nudProductQuantityDecimal": { sDefaultValue = "0"; break; }
                case "nudCurrencyDecimal": { sDefaultValue = "2"; break; }
                case "nudSmallerUnitDecimal": { sDefaultValue = "0"; break; }
                case "nudUnitPriceDecimal": { sDefaultValue = "2"; break; }
                case "nudUnitCostDecimal": { sDefaultValue = "2"; break; }
                case "nudPercentDecimal": { sDefaultValue = "1"; break; }
                case "nudExchangeRateDecimal": { sDefaultValue = "6"; break; }
                case "chkShipToStock": { sDefaultValue = "False"; break; }
                case "chkLockShipToStock": { sDefaultValue = "False"; break; }
                case "chkAllowNegativeMaterialStock": { sDefaultValue = "True"; break; }
                case "chkShipFromStock": { sDefaultValue = "False"; break; }
                case "chkLockShipFromStock": { sDefaultValue = "False"; break; }
                case "chkAllowNegativeProductStock": { sDefaultValue = "True"; break; }
                case "pcbPeriod": { sDefaultValue = "From Past 6 Months"; break; }
                case "txtReportFontName": { sDefaultValue = ""; break; }
                // These two keys show a message box each time they are read, before the query
                // runs, and then default to "True".
                case "chkPaySameHQ": { MessageBox.Show("Payment all use HQ"); sDefaultValue = "True"; break; }
                case "chkShipSameHQ": { MessageBox.Show("Shipment all use HQ"); sDefaultValue = "True"; break; }
                default: { sDefaultValue = "dMyy ddd"; break; }
            }

            return NSQL.取字串(EVar.selQuery, ESystem.譯句子("Read Option"), sDefaultValue);
        }

        /// <summary>
        /// Reads a setting for any organization with a default the caller supplies, skipping the
        /// built-in default table of the one-argument overload.
        /// </summary>
        public static string 取選擇值(int ORGANIZATION_ID, string sOptionKey, string sDefaultValue)
        {

            EVar.selQuery = "SELECT OptionValue FROM Optional WHERE OptionKey= " + NVar.SQL_N + sOptionKey.Replace("'", "''").Trim() + "' AND OrganizationID=" + ORGANIZATION_ID.ToString();

            return NSQL.取字串(EVar.selQuery, ESystem.譯整段句子("Option"), sDefaultValue);
        }

        /// <summary>
        /// Returns the number of decimal places for one kind of number. The enum picks both the
        /// Optional key and the fallback length; for example, EXCHANGE_RATE looks up
        /// "nudExchangeRateDecimal" and falls back to 6.
        /// </summary>
        public static int 取選擇值_小數點(EEnum.Decimal eOptionKey)
        {
            string sOptionKey = "";
            int iDecimalLength = 0;

            switch (eOptionKey)
            {
                case EEnum.Decimal.QUANTITY:                { sOptionKey = "nudQuantityDecimal";                iDecimalLength = 0; break; }
                case EEnum.Decimal.MATERIAL_QUANTITY:       { sOptionKey = "nudMaterialQuantityDecimal";        iDecimalLength = 0; break; }
                case EEnum.Decimal.PRODUCT_QUANTITY:        { sOptionKey = "nudProductQuantityDecimal";         iDecimalLength = 0; break; }
                case EEnum.Decimal.CURRENCY:                { sOptionKey = "nudCurrencyDecimal";                iDecimalLength = 2; break; }
                case EEnum.Decimal.SMALLER_UNIT:            { sOptionKey = "nudSmallerUnitDecimal";             iDecimalLength = 0; break; }
                case EEnum.Decimal.UNIT_PRICE:              { sOptionKey = "nudUnitPriceDecimal";               iDecimalLength = 2; break; }
                case EEnum.Decimal.UNIT_COST:               { sOptionKey = "nudUnitCostDecimal";                iDecimalLength = 2; break; }
                case EEnum.Decimal.PERCENT:                 { sOptionKey = "nudPercentDecimal";                 iDecimalLength = 1; break; }
                case EEnum.Decimal.EXCHANGE_RATE:           { sOptionKey = "nudExchangeRateDecimal";            iDecimalLength = 6; break; }
            }

            // Only Trim is applied to the key, because every key here is one of the fixed literals
            // above, none of which contain quotes.
            EVar.selQuery = "SELECT OptionValue FROM Optional WHERE OptionKey= " + NVar.SQL_N + sOptionKey.Trim() + "' AND OrganizationID=" + NVar.ORGANIZATION_ID.ToString();

            // An empty default is passed to NSQL.取字串, so the fallback length is applied by the
            // conversion below and not by the read.
            string sOptionValue = NSQL.取字串(EVar.selQuery, ESystem.譯整段句子("Option"), "");

            // An empty or non-numeric stored value turns into iDecimalLength. For example, an
            // unset "nudPercentDecimal" gives 1.
            return NConvert.翻無為整數(sOptionValue, iDecimalLength);
        }

        //讀入資料庫
        public static void 維網頁(int ORGANIZATION_ID, string sPageKey, string sPageValue, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            // Creates or updates one Page entry the way 維選擇 handles Optional, except that the
            // organization is passed in rather than taken from NVar.ORGANIZATION_ID.
            EVar.sPopTitle = ESystem.譯句子("Maintain Page");
            NVar.SUCCESS = false;

            // A blank key writes nothing and shows the message below.
            if (!string.IsNullOrWhiteSpace(sPageKey))
            {
                StringBuilder sbWrite = new StringBuilder();

                // A negative id means no row holds this key for the organization, so a new PageID
                // is drawn and inserted. The id is left in EVar.piPageID.
                EVar.piPageID = EShare.取證(EEnum.Table.PAGE, sPageKey, "", ORGANIZATION_ID);

                if (EVar.piPageID < 0)
                {
                    EVar.piPageID = EShare.取下證(EEnum.Table.PAGE);

                    sbWrite.Append("INSERT INTO Page (PageID, OrganizationID, PageKey, PageValue) VALUES ");
                    sbWrite.Append("('" + EVar.piPageID.ToString() + "', ");
                    sbWrite.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    sbWrite.Append(NVar.SQL_N + sPageKey.Replace("'", "''").Trim() + "', ");
                    // The value is quote-doubled and trimmed before insertion, so A'B is stored as
                    // A'B without surrounding spaces.
                    sbWrite.Append(NVar.SQL_N + sPageValue.Replace("'", "''").Trim() + "')");
                }
                else
                {
                    // An existing entry only has PageValue rewritten, found by its PageID.
                    sbWrite.Append("UPDATE Page SET PageValue= " + NVar.SQL_N + sPageValue.Replace("'", "''").Trim() + "' WHERE PageID=" + EVar.piPageID.ToString());
                }

                NSQL.寫(Convert.ToString(sbWrite), EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Page Key") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Reads one Page value for the given organization. sDefaultValue is passed through to
        /// NSQL.取字串 unchanged, with no built-in defaults.
        /// </summary>
        public static string 取網頁值(int ORGANIZATION_ID, string sPageKey, string sDefaultValue)
        {

            EVar.selQuery = "SELECT PageValue FROM Page WHERE PageKey= " + NVar.SQL_N + sPageKey.Replace("'", "''").Trim() + "' AND OrganizationID=" + ORGANIZATION_ID.ToString();

            return NSQL.取字串(EVar.selQuery, ESystem.譯句子("Get Page Value"), sDefaultValue);
        }


        //讀入資料庫
        public static void 增報告類別(string sReportTypeName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            // Adds a report type by name or reuses an existing one. EVar.piReportTypeID carries
            // the result: the found or new id, 0 for a blank name, and -1 only until the lookup
            // runs.
            EVar.sPopTitle = ESystem.譯句子("Add ReportType");
            EVar.piReportTypeID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sReportTypeName))
            {
                // The lookup passes only the name and an empty second value, unlike the
                // AutoNumber, Optional and Page lookups, which also pass an organization id.
                EVar.piReportTypeID = EShare.取證(EEnum.Table.REPORT_TYPE, sReportTypeName, "");

                if (EVar.piReportTypeID < 0)
                {
                    // A negative lookup result leads here. The id from EShare.取下證 becomes the new
                    // ReportTypeID and stays in EVar.piReportTypeID.
                    EVar.piReportTypeID = EShare.取下證(EEnum.Table.REPORT_TYPE);

                    StringBuilder sbWrite = new StringBuilder();

                    sbWrite.Append("INSERT INTO ReportType (ReportTypeID, ReportTypeName) VALUES ");
                    sbWrite.Append("('" + EVar.piReportTypeID.ToString() + "', ");
                    sbWrite.Append(NVar.SQL_N + sReportTypeName.Replace("'", "''").Trim() + "')");

                    NSQL.寫(Convert.ToString(sbWrite), EVar.sPopTitle);
                }
                else
                {
                    // An existing name counts as success without a write, so a second call with
                    // the same name inserts nothing and yields the existing id.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                // Setting 0 here, unlike -1 above, marks a blank name. The message appears only
                // when ePopMessage is OK, so a caller can suppress it and check the id instead.
                EVar.piReportTypeID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("Report Type") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames an existing report type. Three checks run in order: a positive id and a
        /// non-blank name, then that the id exists, then that the new name does not clash. Each
        /// failure shows its own message and writes nothing.
        /// </summary>
        public static void 改報告類別(int iReportTypeID, string sReportTypeName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct ReportType");
            NVar.SUCCESS = false;


            if ((iReportTypeID > 0) && !string.IsNullOrWhiteSpace(sReportTypeName))
            {
                // This call passes only the id, with empty and zero values and
                // EEnum.Exist.LEAD_ID. A false result is reported as a missing id.
                if (EShare.查存在(EEnum.Table.REPORT_TYPE, iReportTypeID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result here is treated as a name clash, so the update runs only when
                    // this check returns false.
                    if (!EShare.查存在(EEnum.Table.REPORT_TYPE, iReportTypeID, sReportTypeName, ""))
                    {
                        // The update touches only ReportTypeName and finds the row by id.
                        EVar.selQuery = "UPDATE ReportType SET ReportTypeName= " + NVar.SQL_N + sReportTypeName.Replace("'", "''").Trim() + "' WHERE ReportTypeID=" + iReportTypeID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Report Type") + " '" + sReportTypeName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("ReportTypeID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Report Type") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a report type unless EShare.查已使用 reports it in use. Only zero is refused up
        /// front, so a negative id still reaches the usage check and the delete.
        /// </summary>
        public static void 刪報告類別(int iReportTypeID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete ReportType");
            NVar.SUCCESS = false;

            if (iReportTypeID != 0)
            {
                // The delete runs only when this check returns false; otherwise the row stays and
                // a message explains why.
                if (EShare.查已使用(EEnum.Table.REPORT_TYPE, iReportTypeID) == false)
                {
                    EVar.selQuery = "DELETE FROM ReportType WHERE ReportTypeID=" + iReportTypeID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Report Type") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("ReportTypeID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }
        
        //讀入資料庫
        public static void 增電郵伺服器(string sMailServerName, string iurlMailServerURL, int iPortNo, Boolean bEnableSSL, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            // Adds a mail server or reuses a matching one. The lookup receives the name, URL and
            // port together, and both text fields must be non-blank before anything is looked up.
            EVar.sPopTitle = ESystem.譯句子("Add MailServer");
            EVar.piMailServerID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sMailServerName) && !string.IsNullOrWhiteSpace(iurlMailServerURL))
            {
                // The port goes in the fourth argument, where the AutoNumber, Optional and Page
                // lookups pass an organization id.
                EVar.piMailServerID = EShare.取證(EEnum.Table.MAIL_SERVER, sMailServerName, iurlMailServerURL, iPortNo);

                if (EVar.piMailServerID < 0)
                {
                    // Math.Max keeps new ids at 101 or above. For example, a next id of 5 becomes
                    // 101, while 150 stays 150.
                    EVar.piMailServerID = Math.Max(EShare.取下證(EEnum.Table.MAIL_SERVER), 101);      //第0號供Replenishment使用, 第1-100號保留給Nebula

                    StringBuilder sbWrite = new StringBuilder();

                    sbWrite.Append("INSERT INTO MailServer (MailServerID, MailServerName, MailServerURL, PortNo, EnableSSL) VALUES ");
                    sbWrite.Append("('" + EVar.piMailServerID.ToString() + "', ");
                    sbWrite.Append(NVar.SQL_N + sMailServerName.Replace("'", "''").Trim() + "', ");
                    // The URL is quote-doubled and trimmed like the name; the port is written as
                    // quoted text.
                    sbWrite.Append(NVar.SQL_N + iurlMailServerURL.Replace("'", "''").Trim() + "', ");
                    sbWrite.Append("'" + iPortNo.ToString() + "', ");
                    // EnableSSL is stored as the quoted text that NConvert.翻是否為一零 returns for the
                    // flag.
                    sbWrite.Append("'" + NConvert.翻是否為一零(bEnableSSL) + "')");

                    NSQL.寫(Convert.ToString(sbWrite), EVar.sPopTitle);
                }
                else
                {
                    // A match counts as success, and EVar.piMailServerID keeps the existing id.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                // Unlike the other add methods, a blank name or URL leaves the id at -1 and always
                // shows the message, without consulting ePopMessage.
                MessageBox.Show(ESystem.譯整段句子("Mail Server") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Updates a mail server after the same three ordered checks as the other correct methods.
        /// Here the clash check also receives the URL and port, and the update rewrites all four
        /// stored fields.
        /// </summary>
        public static void 改電郵伺服器(int iMailServerID, string sMailServerName, string iurlMailServerURL, int iPortNo, Boolean bEnableSSL, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct MailServer");
            NVar.SUCCESS = false;


            if ((iMailServerID > 0) && !string.IsNullOrWhiteSpace(sMailServerName) && !string.IsNullOrWhiteSpace(iurlMailServerURL))
            {
                // A false result is reported as a missing id, and nothing is written.
                if (EShare.查存在(EEnum.Table.MAIL_SERVER, iMailServerID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result is reported as an existing name and URL pair, and the update
                    // is skipped.
                    if (!EShare.查存在(EEnum.Table.MAIL_SERVER, iMailServerID, sMailServerName, iurlMailServerURL, iPortNo))
                    {
                        StringBuilder sbWrite = new StringBuilder();

                        sbWrite.Append("UPDATE MailServer SET ");
                        sbWrite.Append("MailServerName= " + NVar.SQL_N + sMailServerName.Replace("'", "''").Trim() + "', ");
                        sbWrite.Append("MailServerURL= " + NVar.SQL_N + iurlMailServerURL.Replace("'", "''").Trim() + "', ");
                        sbWrite.Append("PortNo='" + iPortNo.ToString() + "', ");
                        sbWrite.Append("EnableSSL='" + NConvert.翻是否為一零(bEnableSSL) + "' ");
                        sbWrite.Append("WHERE MailServerID=" + iMailServerID.ToString());

                        NSQL.寫(Convert.ToString(sbWrite), EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Mail Server") + " '" + sMailServerName + "' / '" + iurlMailServerURL + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("MailServerID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Mail Server") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a mail server by id. Unlike the other delete methods here, no EShare.查已使用 check
        /// runs first, so only a zero id is refused.
        /// </summary>
        public static void 刪電郵伺服器(int iMailServerID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete MailServer");
            NVar.SUCCESS = false;

            if (iMailServerID != 0)
            {
                EVar.selQuery = "DELETE FROM MailServer WHERE MailServerID=" + iMailServerID.ToString();
                NSQL.寫(EVar.selQuery, EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("MailServerID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Writes a mail server under an id the caller chooses: it updates when EShare.查存在 finds
        /// the id and inserts with that same id otherwise. The id is not range-checked and no
        /// name-clash check runs, so ids below the 101 floor of 增電郵伺服器 can be written here.
        /// </summary>
        public static void 同電郵伺服器(int iMailServerID, string sMailServerName, string iurlMailServerURL, int iPortNo, Boolean bEnableSSL, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Maintain MailServer");
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sMailServerName) && !string.IsNullOrWhiteSpace(iurlMailServerURL))
            {
                if (EShare.查存在(EEnum.Table.MAIL_SERVER, iMailServerID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    EVar.selQuery = "UPDATE MailServer SET MailServerName= " + NVar.SQL_N + sMailServerName.Replace("'", "''").Trim() + "', MailServerURL= " + NVar.SQL_N + iurlMailServerURL.Replace("'", "''").Trim() + "', PortNo= '" + iPortNo.ToString() + "', EnableSSL='" + NConvert.翻是否為一零(bEnableSSL) + "' WHERE MailServerID=" + iMailServerID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // The insert uses iMailServerID as given and does not draw one from
                    // EShare.取下證.
                    EVar.selQuery = "INSERT INTO MailServer (MailServerID, MailServerName, MailServerURL, PortNo, EnableSSL) VALUES ('" + iMailServerID.ToString() + "', " + NVar.SQL_N + sMailServerName.Replace("'", "''").Trim() + "', " + NVar.SQL_N + iurlMailServerURL.Replace("'", "''").Trim() + "', '" + iPortNo.ToString() + "', '" + NConvert.翻是否為一零(bEnableSSL) + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Mail Server") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        //讀入資料庫
        public static void 增尊稱(string sSaluteName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            // Adds a salute by name or reuses an existing one. The id is left in EVar.piSaluteID:
            // the found or new id, or 0 for a blank name.
            EVar.sPopTitle = ESystem.譯句子("Add Salute");
            EVar.piSaluteID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sSaluteName))
            {
                // The lookup takes the name only. A negative id sends control to the insert with a
                // fresh id from EShare.取下證.
                EVar.piSaluteID = EShare.取證(EEnum.Table.SALUTE, sSaluteName, "");

                if (EVar.piSaluteID < 0)
                {
                    EVar.piSaluteID = EShare.取下證(EEnum.Table.SALUTE);

                    EVar.selQuery = "INSERT INTO Salute (SaluteID, SaluteName) VALUES ('" + EVar.piSaluteID.ToString() + "', " + NVar.SQL_N + sSaluteName.Replace("'", "''").Trim() + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // An existing salute is success without a write, so repeated calls with the
                    // same name keep one id.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                // A blank name sets the id to 0. The message appears only when ePopMessage is OK.
                EVar.piSaluteID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("Title Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames a salute. The id must be positive, the name non-blank, the id present and the
        /// new name free before SaluteName is updated.
        /// </summary>
        public static void 改尊稱(int iSaluteID, string sSaluteName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Salute");
            NVar.SUCCESS = false;


            if ((iSaluteID > 0) && !string.IsNullOrWhiteSpace(sSaluteName))
            {
                // A false result means the id has no row, and the message below is shown instead.
                if (EShare.查存在(EEnum.Table.SALUTE, iSaluteID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result is a name clash, so the update is skipped and the existing
                    // name is reported.
                    if (!EShare.查存在(EEnum.Table.SALUTE, iSaluteID, sSaluteName, ""))
                    {
                        EVar.selQuery = "UPDATE Salute SET SaluteName= " + NVar.SQL_N + sSaluteName.Replace("'", "''").Trim() + "' WHERE SaluteID=" + iSaluteID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Title") + " '" + sSaluteName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("SaluteID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Title") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a salute unless it is in use. A zero id is refused, and any other id goes to the
        /// usage check.
        /// </summary>
        public static void 刪尊稱(int iSaluteID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Salute");
            NVar.SUCCESS = false;


            if (iSaluteID != 0)
            {
                if (EShare.查已使用(EEnum.Table.SALUTE, iSaluteID) == false)
                {
                    EVar.selQuery = "DELETE FROM Salute WHERE SaluteID=" + iSaluteID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Title") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("SaluteID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Renames a gender row with the same order of checks as the other correct methods: a
        /// positive id and a non-blank name, then the id exists, then the name is free.
        /// </summary>
        public static void 改姓別(int iGenderID, string sGenderName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Gender");
            NVar.SUCCESS = false;


            if ((iGenderID > 0) && !string.IsNullOrWhiteSpace(sGenderName))
            {
                if (EShare.查存在(EEnum.Table.GENDER, iGenderID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // The update runs only when this clash check returns false. A true result
                    // keeps the stored name and shows the message below.
                    if (!EShare.查存在(EEnum.Table.GENDER, iGenderID, sGenderName, ""))
                    {
                        EVar.selQuery = "UPDATE Gender SET GenderName= " + NVar.SQL_N + sGenderName.Replace("'", "''").Trim() + "' WHERE GenderID=" + iGenderID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Gender") + " '" + sGenderName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("GenderID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Gender") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Adds a job title to the JobTitle table or reuses an existing one. The result id is left
        /// in EVar.piTitleID: -1 before the lookup, the found or new id after it, and 0 for a blank
        /// name.
        /// </summary>
        public static void 增頭銜(string sTitleName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Title");
            EVar.piTitleID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sTitleName))
            {
                // The lookup takes the name only. A negative result sends control to the insert.
                EVar.piTitleID = EShare.取證(EEnum.Table.JOB_TITLE, sTitleName, "");

                if (EVar.piTitleID < 0)
                {
                    EVar.piTitleID = EShare.取下證(EEnum.Table.JOB_TITLE);

                    // The table is JobTitle and its key column is TitleID, so the SQL names differ
                    // from the EEnum.Table.JOB_TITLE constant used for lookups.
                    EVar.selQuery = "INSERT INTO JobTitle (TitleID, TitleName) VALUES ('" + EVar.piTitleID.ToString() + "', " + NVar.SQL_N + sTitleName.Replace("'", "''").Trim() + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // A title that already exists counts as success without a write.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                EVar.piTitleID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("Job Title") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames a job title after checking, in order, a positive id with a non-blank name, that
        /// the id exists, and that the new name is free.
        /// </summary>
        public static void 改頭銜(int iTitleID, string sTitleName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Title");
            NVar.SUCCESS = false;


            if ((iTitleID > 0) && !string.IsNullOrWhiteSpace(sTitleName))
            {
                if (EShare.查存在(EEnum.Table.JOB_TITLE, iTitleID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result is a clash with an existing name, so TitleName stays
                    // unchanged.
                    if (!EShare.查存在(EEnum.Table.JOB_TITLE, iTitleID, sTitleName, ""))
                    {
                        EVar.selQuery = "UPDATE JobTitle SET TitleName= " + NVar.SQL_N + sTitleName.Replace("'", "''").Trim() + "' WHERE TitleID=" + iTitleID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Job Title") + " '" + sTitleName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("TitleID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Job Title") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a job title unless EShare.查已使用 reports it in use. Only a zero id is refused
        /// before that check.
        /// </summary>
        public static void 刪頭銜(int iTitleID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Title");
            NVar.SUCCESS = false;


            if (iTitleID != 0)
            {
                if (EShare.查已使用(EEnum.Table.JOB_TITLE, iTitleID) == false)
                {
                    EVar.selQuery = "DELETE FROM JobTitle WHERE TitleID=" + iTitleID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Job Title") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("TitleID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Adds a department or reuses the existing one with the same name. EVar.piDepartmentID
        /// ends as the found or new id, or 0 when the name is blank.
        /// </summary>
        public static void 增部門(string sDepartmentName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Department");
            EVar.piDepartmentID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sDepartmentName))
            {
                // A negative lookup result means the name is new, so an id is drawn from
                // EShare.取下證 and the row is inserted.
                EVar.piDepartmentID = EShare.取證(EEnum.Table.DEPARTMENT, sDepartmentName, "");

                if (EVar.piDepartmentID < 0)
                {
                    EVar.piDepartmentID = EShare.取下證(EEnum.Table.DEPARTMENT);

                    EVar.selQuery = "INSERT INTO Department (DepartmentID, DepartmentName) VALUES ('" + EVar.piDepartmentID.ToString() + "', " + NVar.SQL_N + sDepartmentName.Replace("'", "''").Trim() + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // An existing department counts as success, and no row is written.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                // Setting 0 marks a blank name; the message shows only when ePopMessage is OK.
                EVar.piDepartmentID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("Department") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames a department. Each of the three ordered checks shows its own message on failure,
        /// and only a pass on all three rewrites DepartmentName.
        /// </summary>
        public static void 改部門(int iDepartmentID, string sDepartmentName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Department");
            NVar.SUCCESS = false;


            if ((iDepartmentID > 0) && !string.IsNullOrWhiteSpace(sDepartmentName))
            {
                if (EShare.查存在(EEnum.Table.DEPARTMENT, iDepartmentID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result means the new name clashes, so the rename is skipped.
                    if (!EShare.查存在(EEnum.Table.DEPARTMENT, iDepartmentID, sDepartmentName, ""))
                    {
                        EVar.selQuery = "UPDATE Department SET DepartmentName= " + NVar.SQL_N + sDepartmentName.Replace("'", "''").Trim() + "' WHERE DepartmentID=" + iDepartmentID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Department") + " '" + sDepartmentName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("DepartmentID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Department") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a department unless it is in use elsewhere. A zero id is refused before the
        /// usage check.
        /// </summary>
        public static void 刪部門(int iDepartmentID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Department");
            NVar.SUCCESS = false;


            if (iDepartmentID != 0)
            {
                if (EShare.查已使用(EEnum.Table.DEPARTMENT, iDepartmentID) == false)
                {
                    EVar.selQuery = "DELETE FROM Department WHERE DepartmentID=" + iDepartmentID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Department") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("DepartmentID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Adds a category or reuses one with the same name, leaving the id in EVar.piCategoryID (0
        /// for a blank name).
        /// </summary>
        public static void 增種類(string sCategoryName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Category");
            EVar.piCategoryID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sCategoryName))
            {
                // The lookup passes only the name. A negative id leads to an insert under the next
                // id from EShare.取下證; for example, 12 gives CategoryID '12'.
                EVar.piCategoryID = EShare.取證(EEnum.Table.CATEGORY, sCategoryName, "");

                if (EVar.piCategoryID < 0)
                {
                    EVar.piCategoryID = EShare.取下證(EEnum.Table.CATEGORY);

                    EVar.selQuery = "INSERT INTO Category (CategoryID, CategoryName) VALUES ('" + EVar.piCategoryID.ToString() + "', " + NVar.SQL_N + sCategoryName.Replace("'", "''").Trim() + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // An existing category is reported as success with its existing id, and
                    // nothing is written.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                EVar.piCategoryID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("Category") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames a category once the id is positive and present and the new name is non-blank and
        /// free.
        /// </summary>
        public static void 改種類(int iCategoryID, string sCategoryName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Category");
            NVar.SUCCESS = false;


            if ((iCategoryID > 0) && !string.IsNullOrWhiteSpace(sCategoryName))
            {
                if (EShare.查存在(EEnum.Table.CATEGORY, iCategoryID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // Only a false result here lets the update run; a true result shows that the
                    // name already exists.
                    if (!EShare.查存在(EEnum.Table.CATEGORY, iCategoryID, sCategoryName, ""))
                    {
                        EVar.selQuery = "UPDATE Category SET CategoryName= " + NVar.SQL_N + sCategoryName.Replace("'", "''").Trim() + "' WHERE CategoryID=" + iCategoryID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Category") + " '" + sCategoryName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("CategoryID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Category") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a category unless EShare.查已使用 reports it in use. A negative id is not refused
        /// here and goes on to that check.
        /// </summary>
        public static void 刪種類(int iCategoryID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Category");
            NVar.SUCCESS = false;


            if (iCategoryID != 0)
            {
                if (EShare.查已使用(EEnum.Table.CATEGORY, iCategoryID) == false)
                {
                    EVar.selQuery = "DELETE FROM Category WHERE CategoryID=" + iCategoryID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Category") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("CategoryID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Adds a field or reuses the existing one with that name. EVar.piFieldID carries the found
        /// or new id, or 0 for a blank name.
        /// </summary>
        public static void 增領域(string sFieldName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Field");
            EVar.piFieldID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sFieldName))
            {
                // A negative lookup result means no field has this name yet.
                EVar.piFieldID = EShare.取證(EEnum.Table.FIELD, sFieldName, "");

                if (EVar.piFieldID < 0)
                {
                    EVar.piFieldID = EShare.取下證(EEnum.Table.FIELD);

                    EVar.selQuery = "INSERT INTO Field (FieldID, FieldName) VALUES ('" + EVar.piFieldID.ToString() + "', " + NVar.SQL_N + sFieldName.Replace("'", "''").Trim() + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // An existing field counts as success without a write.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                EVar.piFieldID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("Field") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames a field after the id-and-name, id-exists and name-free checks, run in that
        /// order.
        /// </summary>
        public static void 改領域(int iFieldID, string sFieldName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Field");
            NVar.SUCCESS = false;


            if ((iFieldID > 0) && !string.IsNullOrWhiteSpace(sFieldName))
            {
                if (EShare.查存在(EEnum.Table.FIELD, iFieldID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result is a name clash, and FieldName is left as stored.
                    if (!EShare.查存在(EEnum.Table.FIELD, iFieldID, sFieldName, ""))
                    {
                        EVar.selQuery = "UPDATE Field SET FieldName= " + NVar.SQL_N + sFieldName.Replace("'", "''").Trim() + "' WHERE FieldID=" + iFieldID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Field") + " '" + sFieldName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("FieldID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Field") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a field unless it is in use; only zero is refused before the usage check.
        /// </summary>
        public static void 刪領域(int iFieldID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Field");
            NVar.SUCCESS = false;


            if (iFieldID != 0)
            {
                if (EShare.查已使用(EEnum.Table.FIELD, iFieldID) == false)
                {
                    EVar.selQuery = "DELETE FROM Field WHERE FieldID=" + iFieldID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Field") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("FieldID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Adds a country or reuses the existing one. EVar.piCountryID ends as the found or new id,
        /// or 0 for a blank name.
        /// </summary>
        public static void 增國家(string sCountryName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Add Country");
            EVar.piCountryID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sCountryName))
            {
                // The lookup takes the name only. A negative id sends control to the insert with
                // an id from EShare.取下證.
                EVar.piCountryID = EShare.取證(EEnum.Table.COUNTRY, sCountryName, "");

                if (EVar.piCountryID < 0)
                {
                    EVar.piCountryID = EShare.取下證(EEnum.Table.COUNTRY);

                    EVar.selQuery = "INSERT INTO Country (CountryID, CountryName) VALUES ('" + EVar.piCountryID.ToString() + "', " + NVar.SQL_N + sCountryName.Replace("'", "''").Trim() + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // An existing country is success without a write, so the caller can read
                    // EVar.piCountryID either way.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                EVar.piCountryID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("Country") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames a country. A non-positive id or a blank name, a missing id, and a clashing name
        /// each stop the update with a message.
        /// </summary>
        public static void 改國家(int iCountryID, string sCountryName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct Country");
            NVar.SUCCESS = false;


            if ((iCountryID > 0) && !string.IsNullOrWhiteSpace(sCountryName))
            {
                if (EShare.查存在(EEnum.Table.COUNTRY, iCountryID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result here means another entry already uses this name, so
                    // CountryName is not changed.
                    if (!EShare.查存在(EEnum.Table.COUNTRY, iCountryID, sCountryName, ""))
                    {
                        EVar.selQuery = "UPDATE Country SET CountryName= " + NVar.SQL_N + sCountryName.Replace("'", "''").Trim() + "' WHERE CountryID=" + iCountryID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Country") + " '" + sCountryName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("CountryID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Country") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a country unless EShare.查已使用 reports it in use; a zero id is refused first.
        /// </summary>
        public static void 刪國家(int iCountryID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete Country");
            NVar.SUCCESS = false;


            if (iCountryID != 0)
            {
                if (EShare.查已使用(EEnum.Table.COUNTRY, iCountryID) == false)
                {
                    EVar.selQuery = "DELETE FROM Country WHERE CountryID=" + iCountryID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Country") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("CountryID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Adds a state or reuses the existing one with that name. EVar.piStateID carries the found
        /// or new id, or 0 for a blank name.
        /// </summary>
        public static void 增州(string sStateName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Add State");
            EVar.piStateID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sStateName))
            {
                // A negative result means the name is new. Any other value is taken as the
                // existing StateID.
                EVar.piStateID = EShare.取證(EEnum.Table.STATE, sStateName, "");

                if (EVar.piStateID < 0)
                {
                    EVar.piStateID = EShare.取下證(EEnum.Table.STATE);

                    EVar.selQuery = "INSERT INTO State (StateID, StateName) VALUES ('" + EVar.piStateID.ToString() + "', " + NVar.SQL_N + sStateName.Replace("'", "''").Trim() + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // An existing state counts as success and writes nothing.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                EVar.piStateID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("State") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames a state after the same three ordered checks as the other correct methods.
        /// </summary>
        public static void 改州(int iStateID, string sStateName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct State");
            NVar.SUCCESS = false;


            if ((iStateID > 0) && !string.IsNullOrWhiteSpace(sStateName))
            {
                if (EShare.查存在(EEnum.Table.STATE, iStateID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result means a name clash, so StateName is left unchanged.
                    if (!EShare.查存在(EEnum.Table.STATE, iStateID, sStateName, ""))
                    {
                        EVar.selQuery = "UPDATE State SET StateName= " + NVar.SQL_N + sStateName.Replace("'", "''").Trim() + "' WHERE StateID=" + iStateID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("State") + " '" + sStateName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("StateID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("State") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a state unless it is in use. Only a zero id is refused before the usage check.
        /// </summary>
        public static void 刪州(int iStateID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete State");
            NVar.SUCCESS = false;


            if (iStateID != 0)
            {
                if (EShare.查已使用(EEnum.Table.STATE, iStateID) == false)
                {
                    EVar.selQuery = "DELETE FROM State WHERE StateID=" + iStateID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("State") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("StateID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Adds a city or reuses the existing one. EVar.piCityID ends as the found or new id, or 0
        /// for a blank name.
        /// </summary>
        public static void 增城市(string sCityName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Add City");
            EVar.piCityID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sCityName))
            {
                // The lookup takes the name only. A negative result leads to the insert under the
                // next id from EShare.取下證.
                EVar.piCityID = EShare.取證(EEnum.Table.CITY, sCityName, "");

                if (EVar.piCityID < 0)
                {
                    EVar.piCityID = EShare.取下證(EEnum.Table.CITY);

                    EVar.selQuery = "INSERT INTO City (CityID, CityName) VALUES ('" + EVar.piCityID.ToString() + "', " + NVar.SQL_N + sCityName.Replace("'", "''").Trim() + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // An existing city is success without a write.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                EVar.piCityID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("City") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames a city once the id is positive and present and the new name is non-blank and
        /// free.
        /// </summary>
        public static void 改城市(int iCityID, string sCityName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct City");
            NVar.SUCCESS = false;


            if ((iCityID > 0) && !string.IsNullOrWhiteSpace(sCityName))
            {
                if (EShare.查存在(EEnum.Table.CITY, iCityID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result from this check is a name clash and skips the update.
                    if (!EShare.查存在(EEnum.Table.CITY, iCityID, sCityName, ""))
                    {
                        EVar.selQuery = "UPDATE City SET CityName= " + NVar.SQL_N + sCityName.Replace("'", "''").Trim() + "' WHERE CityID=" + iCityID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("City") + " '" + sCityName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("CityID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("City") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes a city unless EShare.查已使用 reports it in use; a zero id is refused first.
        /// </summary>
        public static void 刪城市(int iCityID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete City");
            NVar.SUCCESS = false;


            if (iCityID != 0)
            {
                if (EShare.查已使用(EEnum.Table.CITY, iCityID) == false)
                {
                    EVar.selQuery = "DELETE FROM City WHERE CityID=" + iCityID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("City") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("CityID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Adds an account type or reuses one with the same name, leaving the id in
        /// EVar.piAccountTypeID: -1 before the lookup, the found or new id after it, and 0 for a
        /// blank name.
        /// </summary>
        public static void 增戶口類別(string sAccountTypeName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Add AccountType");
            EVar.piAccountTypeID = -1;
            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sAccountTypeName))
            {
                // A negative lookup result means the name is new, so an AccountTypeID is drawn
                // from EShare.取下證 and inserted.
                EVar.piAccountTypeID = EShare.取證(EEnum.Table.ACCOUNT_TYPE, sAccountTypeName, "");

                if (EVar.piAccountTypeID < 0)
                {
                    EVar.piAccountTypeID = EShare.取下證(EEnum.Table.ACCOUNT_TYPE);

                    EVar.selQuery = "INSERT INTO AccountType (AccountTypeID, AccountTypeName) VALUES ('" + EVar.piAccountTypeID.ToString() + "', " + NVar.SQL_N + sAccountTypeName.Replace("'", "''").Trim() + "')";
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    // An existing account type counts as success, and no row is written.
                    NVar.SUCCESS = true;
                }
            }
            else
            {
                // A blank name sets the id to 0, and the message shows only when ePopMessage is
                // OK.
                EVar.piAccountTypeID = 0;
                if (ePopMessage == NEnum.POP.OK)
                {
                    MessageBox.Show(ESystem.譯整段句子("Account Type") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Renames an account type after checking, in order, a positive id with a non-blank name,
        /// that the id exists, and that the new name does not clash.
        /// </summary>
        public static void 改戶口類別(int iAccountTypeID, string sAccountTypeName, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Correct AccountType");
            NVar.SUCCESS = false;


            if ((iAccountTypeID > 0) && !string.IsNullOrWhiteSpace(sAccountTypeName))
            {
                if (EShare.查存在(EEnum.Table.ACCOUNT_TYPE, iAccountTypeID, "", "", 0, 0, 0, 0, DateTime.MinValue, EEnum.Exist.LEAD_ID))
                {
                    // A true result means the name is taken, so AccountTypeName stays as stored.
                    if (!EShare.查存在(EEnum.Table.ACCOUNT_TYPE, iAccountTypeID, sAccountTypeName, ""))
                    {
                        EVar.selQuery = "UPDATE AccountType SET AccountTypeName= " + NVar.SQL_N + sAccountTypeName.Replace("'", "''").Trim() + "' WHERE AccountTypeID=" + iAccountTypeID.ToString();
                        NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(ESystem.譯整段句子("Account Type") + " '" + sAccountTypeName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                }
                else
                {
                    MessageBox.Show("AccountTypeID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show(ESystem.譯整段句子("Account Type") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Deletes an account type unless EShare.查已使用 reports it in use. A zero id is refused
        /// before the check, and any other value goes on to it.
        /// </summary>
        public static void 刪戶口類別(int iAccountTypeID, NEnum.POP ePopMessage = NEnum.POP.OK)
        {
            EVar.sPopTitle = ESystem.譯句子("Delete AccountType");
            NVar.SUCCESS = false;


            if (iAccountTypeID != 0)
            {
                if (EShare.查已使用(EEnum.Table.ACCOUNT_TYPE, iAccountTypeID) == false)
                {
                    EVar.selQuery = "DELETE FROM AccountType WHERE AccountTypeID=" + iAccountTypeID.ToString();
                    NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(ESystem.譯整段句子("Account Type") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
            else
            {
                MessageBox.Show("AccountTypeID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

    }
}
