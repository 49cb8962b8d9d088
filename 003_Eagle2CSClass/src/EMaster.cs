/*
 * Builds and runs the SQL that adds, corrects, deletes and reads rows of the Document,
 * Communication, Person, Employee, Item, Material, Product, Company, Bank, Supplier and Customer
 * tables of a WinForms program. Statements with image parameters go to EShare, the rest to
 * CalvaFen.NSQL. Writers set EVar.sPopTitle, clear CalvaFen.NVar.SUCCESS, validate, use EShare
 * lookups to catch missing IDs or duplicates, then write, and they report a rejection with a
 * MessageBox rather than an exception or return value. Readers reset EVar fields to defaults,
 * fetch one row, copy it in and set CalvaFen.NVar.DATA_READ on success. All results travel through
 * these shared static fields, so each call overwrites the last one's.
 */
using System;
using System.Data;
using System.Windows.Forms;

namespace Eagle2CSClass {
    /// <summary>
    /// Keeps no fields of its own: every member reads or writes EVar and CalvaFen.NVar statics,
    /// including EVar.selQuery as scratch space for the SQL text. Two calls running at once on
    /// different threads would therefore overwrite each other's query and results. Callers read an
    /// outcome from SUCCESS, EXIST, DATA_READ or an EVar ID right after the call, before another
    /// method of this class replaces it.
    /// </summary>
    public static class EMaster {
        //•••••••••••••••••••••••••••••中小微工通文據中小微工 Start••••••••••••••••••••••••••••••
        //#####中小微工通文據文檔 Start######
        public static void 增文件(int iReportID, string sDocumentName, byte[] gDocumentImageFront,
            byte[] gDocumentImageBack, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            // 增文件 inserts one Document row when the name is not blank, the report ID is positive
            // and no Document already has that name. Afterwards EVar.piDocumentID holds -1 for
            // rejected input, the ID of the row that already has the name, or the new key from
            // EShare.取下證. Both images are handed to EShare.寫_含圖像 as parameter values rather than
            // written into the SQL text.
            EVar.sPopTitle = ESystem.譯句子("Add Document");
            // Reset before any check so a rejected call never leaves the ID of an earlier document
            // in this shared field.
            EVar.piDocumentID = -1;
            // Cleared at entry so every rejection branch ends with SUCCESS false; after this point
            // only the write helper call can change it.
            CalvaFen.NVar.SUCCESS = false;

            // One branch covers both conditions, so a report ID of 0 or less also produces the
            // 'MUST NOT Blank' message, even when the name is valid.
            if (!string.IsNullOrWhiteSpace(sDocumentName) && iReportID > 0) {
                // The code reads a negative result as 'no Document with this name' and any other
                // value as the ID of the row that blocks the insert.
                EVar.piDocumentID = EShare.取證(EEnum.Table.DOCUMENT, sDocumentName);

                if (EVar.piDocumentID < 0) {
                    // The key is taken before the statement is built and is written into it as a
                    // literal, so the value left in EVar.piDocumentID is exactly the key stored.
                    EVar.piDocumentID = EShare.取下證(EEnum.Table.DOCUMENT);

                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    // Columns and values are listed in the same order; a new column must be added
                    // to both lists at the same position.
                    selQuery.Append("INSERT INTO Document (DocumentID, ReportID, DocumentName, DocumentImageFront, DocumentImageBack, DisconDocument) VALUES ");
                    selQuery.Append("('" + EVar.piDocumentID.ToString() + "', ");
                    selQuery.Append("'" + iReportID.ToString() + "', ");
                    // Text values are trimmed and each single quote is doubled, which is how SQL
                    // writes a quote inside a literal: a'b becomes a''b. CalvaFen.NVar.SQL_N goes
                    // in front of the value and a single quote closes it, the pattern every text
                    // column in this class follows.
                    selQuery.Append(CalvaFen.NVar.SQL_N + sDocumentName.Replace("'", "''").Trim() + "', ");
                    // DisconDocument is always 0 for a new row; only 改文件 can set it. The two
                    // images are named parameters rather than literals.
                    selQuery.Append("@DocumentImageFront, @DocumentImageBack, '0')");
                    // The front image is passed first and the back second, matching the order of
                    // @DocumentImageFront and @DocumentImageBack.
                    EShare.寫_含圖像(EEnum.Table.DOCUMENT, selQuery.ToString(), EVar.sPopTitle, gDocumentImageFront, gDocumentImageBack);
                } else {
                    // At this point EVar.piDocumentID still holds the clashing row's ID rather
                    // than -1.
                    MessageBox.Show(ESystem.譯整段句子("Document Name") + " '" + sDocumentName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show(ESystem.譯整段句子("Document Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改文件 rewrites ReportID, name, both images and the discontinued flag of one existing
        /// Document. It requires a positive ID and a non-blank name, then makes two EShare.查存在
        /// calls: the ID alone must find the row, and the ID with the new name must find no clash.
        /// EVar.piDocumentID is not touched, unlike in 增文件.
        /// </summary>
        public static void 改文件(int iDocumentID, int iReportID, string sDocumentName, byte[] gDocumentImageFront,
            byte[] gDocumentImageBack, bool bDisconDocument, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Document");
            CalvaFen.NVar.SUCCESS = false;

            // A non-positive ID also takes this branch and shows the 'MUST NOT Blank' text.
            if (iDocumentID > 0 && !string.IsNullOrWhiteSpace(sDocumentName)) {
                if (EShare.查存在(EEnum.Table.DOCUMENT, iDocumentID)) {
                    // The ID is passed along with the name, and the update runs only when this
                    // call returns false, so renaming to a name that another row uses is refused.
                    if (!EShare.查存在(EEnum.Table.DOCUMENT, iDocumentID, sDocumentName)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        selQuery.Append("UPDATE Document SET ");
                        selQuery.Append("ReportID='" + iReportID.ToString() + "', ");
                        selQuery.Append("DocumentName= " + CalvaFen.NVar.SQL_N + sDocumentName.Replace("'", "''").Trim() + "', ");
                        // Both image columns are always set from the arguments. To keep an image,
                        // the caller passes its current bytes, such as those 讀文件 leaves in
                        // EVar.pgDocumentImageFront and EVar.pgDocumentImageBack.
                        selQuery.Append("DocumentImageFront=@DocumentImageFront, DocumentImageBack=@DocumentImageBack, ");
                        // The flag goes through CalvaFen.NConvert.翻是否為一零 and is quoted like the
                        // other values; 讀文件 reads the column back with Convert.ToBoolean.
                        selQuery.Append("DisconDocument='" + CalvaFen.NConvert.翻是否為一零(bDisconDocument) + "' ");
                        selQuery.Append("WHERE DocumentID=" + iDocumentID.ToString());
                        // Same parameter order as the insert: front image, then back image.
                        EShare.寫_含圖像(EEnum.Table.DOCUMENT, selQuery.ToString(), EVar.sPopTitle, gDocumentImageFront, gDocumentImageBack);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Document Name") + " '" + sDocumentName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    // Reached when the ID is positive but no Document row has it.
                    MessageBox.Show("DocumentID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show(ESystem.譯整段句子("Document Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改文件_報告碼 moves every Document from one report to another in a single UPDATE. Both IDs
        /// must be positive. EShare.查存在 given only the old report ID must find Documents, and the
        /// same call given both IDs must find no clash. No images are involved, so the plain
        /// CalvaFen.NSQL.寫 is used.
        /// </summary>
        public static void 改文件_報告碼(int iOldReportID, int iNewReportID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Document's Report");
            CalvaFen.NVar.SUCCESS = false;

            if (iOldReportID > 0 && iNewReportID > 0) {
                // The zeros and empty strings fill the positional slots ahead of the report ID
                // argument.
                if (EShare.查存在(EEnum.Table.DOCUMENT, 0, "", "", iOldReportID)) {
                    if (!EShare.查存在(EEnum.Table.DOCUMENT, 0, "", "", iOldReportID, iNewReportID)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        selQuery.Append("UPDATE Document SET ");
                        selQuery.Append("ReportID='" + iNewReportID.ToString() + "' ");
                        // The WHERE has no DocumentID, so all rows of the old report change
                        // together: moving report 5 to 8 turns every ReportID=5 row into
                        // ReportID=8.
                        selQuery.Append("WHERE ReportID=" + iOldReportID.ToString());
                        CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Report") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("ReportID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                // Shown when either ID is 0 or negative.
                MessageBox.Show("ReportID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪文件 deletes one Document unless EShare.查已使用 reports it as referenced from another table.
        /// Only 0 is refused; a negative ID passes the guard and goes on to the lookup and the
        /// DELETE.
        /// </summary>
        public static void 刪文件(int iDocumentID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Document");
            CalvaFen.NVar.SUCCESS = false;

            if (iDocumentID != 0) {
                if (!EShare.查已使用(EEnum.Table.DOCUMENT, iDocumentID)) {
                    // The statement is kept in EVar.selQuery, so after the call that field shows
                    // the last SQL this class built.
                    EVar.selQuery = "DELETE FROM Document WHERE DocumentID=" + iDocumentID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Document") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("DocumentID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 讀文件 loads one Document into EVar. The fields are reset first so a failed read leaves
        /// blanks instead of the previous document. Callers test CalvaFen.NVar.DATA_READ, which
        /// turns true only after every field has been copied.
        /// </summary>
        public static void 讀文件(int iDocumentID) {
            EVar.psDocumentName = "";
            EVar.pgDocumentImageFront = null;
            EVar.pgDocumentImageBack = null;
            EVar.pbDisconDocument = false;

            CalvaFen.NVar.DATA_READ = false;
            EVar.selQuery = "SELECT DocumentName, DocumentImageFront, DocumentImageBack, DisconDocument " +
                "FROM Document WHERE DocumentID= " + iDocumentID.ToString();

            // CalvaFen.NVar.SUCCESS is tested after this call to decide whether drData holds a
            // row; the row is never indexed when it is false.
            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Document"));
            if (CalvaFen.NVar.SUCCESS) {
                // Convert.ToString turns DBNull into an empty string, so a missing name reads as
                // blank.
                EVar.psDocumentName = Convert.ToString(drData["DocumentName"]);
                // The direct cast needs byte data in the column: a DBNull image throws
                // InvalidCastException here, after the name has been copied and before DATA_READ
                // is set.
                EVar.pgDocumentImageFront = (byte[])drData["DocumentImageFront"];
                EVar.pgDocumentImageBack = (byte[])drData["DocumentImageBack"];
                EVar.pbDisconDocument = Convert.ToBoolean(drData["DisconDocument"]);
                // DATA_READ is set last, so an exception in any of the copies above leaves it
                // false.
                CalvaFen.NVar.DATA_READ = true;
            }
        }
        //#####中小微工通文據文檔 End######
        //•••••••••••••••••••••••••••••中小微工通文據中小微工 End••••••••••••••••••••••••••••••



        //•••••••••••••••••••••••••••••中小微工通文據通訊 Start••••••••••••••••••••••••••••••
        public static void 增通訊(string tPlace, string sPostalCode, int iCityID, int iStateID, int iCountryID, string sWebSite,
            string sPhoneNo, string sHandPhone, string sFaxNo, string sEmail, string tMailAddress, int iAddressFormat, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            // 增通訊 inserts a Communication row when at least one contact field is filled. It makes
            // no duplicate lookup: every accepted call takes a fresh key from EShare.取下證, so the
            // same address entered twice becomes two rows. EVar.piCommunicationID holds the new
            // key, or -1 when the input is rejected.
            EVar.sPopTitle = ESystem.譯句子("Add Communication");
            EVar.piCommunicationID = -1;
            CalvaFen.NVar.SUCCESS = false;

            // Passes when any one of these holds: a non-blank place, postal code, website, phone,
            // hand phone, fax or email, or a positive city, state or country ID. tMailAddress and
            // iAddressFormat do not count, so a row with only a mail address is refused. Example:
            // with only iCountryID = 3 set, the check passes and the other columns are stored
            // blank or 0.
            if (!string.IsNullOrWhiteSpace(tPlace) || !string.IsNullOrWhiteSpace(sPostalCode) || iCityID > 0 || iStateID > 0 || iCountryID > 0 || 
                !string.IsNullOrWhiteSpace(sWebSite) || !string.IsNullOrWhiteSpace(sPhoneNo) || !string.IsNullOrWhiteSpace(sHandPhone) || !string.IsNullOrWhiteSpace(sFaxNo) || !string.IsNullOrWhiteSpace(sEmail)) {

                EVar.piCommunicationID = EShare.取下證(EEnum.Table.COMMUNICATION);

                System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                // Thirteen columns and thirteen values in the same order; keep both lists aligned
                // when changing one.
                selQuery.Append("INSERT INTO Communication (CommunicationID, Place,  PostalCode,  CityID,  StateID,  CountryID,  WebSite,  PhoneNo,  HandPhone,  FaxNo,  Email,  MailAddress,  AddressFormat) VALUES ");
                selQuery.Append("('" + EVar.piCommunicationID.ToString() + "', ");
                // Every string argument is used with Replace, so each must be non-null even though
                // the check above needs only one of them; a null tPlace throws
                // NullReferenceException here.
                selQuery.Append(CalvaFen.NVar.SQL_N + tPlace.Replace("'", "''").Trim() + "', ");
                selQuery.Append(CalvaFen.NVar.SQL_N + sPostalCode.Replace("'", "''").Trim() + "', ");
                selQuery.Append("'" + iCityID.ToString() + "', ");
                selQuery.Append("'" + iStateID.ToString() + "', ");
                selQuery.Append("'" + iCountryID.ToString() + "', ");
                selQuery.Append(CalvaFen.NVar.SQL_N + sWebSite.Replace("'", "''").Trim() + "', ");
                // Phone, hand phone and fax open with a plain quote rather than SQL_N; 改通訊 writes
                // them the same way.
                selQuery.Append("'" + sPhoneNo.Replace("'", "''").Trim() + "', ");
                selQuery.Append("'" + sHandPhone.Replace("'", "''").Trim() + "', ");
                selQuery.Append("'" + sFaxNo.Replace("'", "''").Trim() + "', ");
                selQuery.Append(CalvaFen.NVar.SQL_N + sEmail.Replace("'", "''").Trim() + "', ");
                selQuery.Append(CalvaFen.NVar.SQL_N + tMailAddress.Replace("'", "''").Trim() + "', ");
                selQuery.Append("'" + iAddressFormat.ToString() + "')");
                // No images are involved, so the plain writer is used.
                CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
            } else {
                MessageBox.Show("Mandatory Data MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改通訊 overwrites all twelve data columns of one Communication row. It applies the same 'at
        /// least one contact field' rule as 增通訊 before the existence check. It has no positive-ID
        /// guard of its own and no duplicate lookup, so an ID of 0 or less is left to EShare.查存在.
        /// </summary>
        public static void 改通訊(int iCommunicationID, string tPlace, string sPostalCode, int iCityID, int iStateID, int iCountryID,
            string sWebSite, string sPhoneNo, string sHandPhone, string sFaxNo, string sEmail, string tMailAddress, int iAddressFormat, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Communication");
            CalvaFen.NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(tPlace) || !string.IsNullOrWhiteSpace(sPostalCode) || iCityID > 0 || iStateID > 0 || iCountryID > 0 ||
                !string.IsNullOrWhiteSpace(sWebSite) || !string.IsNullOrWhiteSpace(sPhoneNo) || !string.IsNullOrWhiteSpace(sHandPhone) || !string.IsNullOrWhiteSpace(sFaxNo) || !string.IsNullOrWhiteSpace(sEmail)) {
                // Only existence is checked here; two Communication rows may hold identical
                // contents.
                if (EShare.查存在(EEnum.Table.COMMUNICATION, iCommunicationID)) {
                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    selQuery.Append("UPDATE Communication SET ");
                    selQuery.Append("Place= " + CalvaFen.NVar.SQL_N + tPlace.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("PostalCode= " + CalvaFen.NVar.SQL_N + sPostalCode.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("CityID='" + iCityID.ToString() + "', ");
                    selQuery.Append("StateID='" + iStateID.ToString() + "', ");
                    selQuery.Append("CountryID='" + iCountryID.ToString() + "', ");
                    selQuery.Append("WebSite= " + CalvaFen.NVar.SQL_N + sWebSite.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("PhoneNo= '" + sPhoneNo.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("HandPhone='" + sHandPhone.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("FaxNo= '" + sFaxNo.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("Email= " + CalvaFen.NVar.SQL_N + sEmail.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("MailAddress= " + CalvaFen.NVar.SQL_N + tMailAddress.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("AddressFormat='" + iAddressFormat.ToString() + "' ");
                    // The WHERE matches by key only, and the key itself is never changed.
                    selQuery.Append("WHERE CommunicationID=" + iCommunicationID.ToString());
                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                } else {
                    MessageBox.Show("CommunicationID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("Mandatory Data MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪通訊 deletes one Communication row unless it is still referenced elsewhere. It is the
        /// only delete in this class whose refusal message depends on ePopMessage: with any value
        /// other than the default POP.ERROR, an in-use row is kept silently and SUCCESS stays
        /// false.
        /// </summary>
        public static void 刪通訊(int iCommunicationID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Communication");
            CalvaFen.NVar.SUCCESS = false;

            if (iCommunicationID != 0) {
                if (!EShare.查已使用(EEnum.Table.COMMUNICATION, iCommunicationID)) {
                    EVar.selQuery = "DELETE FROM Communication WHERE CommunicationID=" + iCommunicationID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    if (ePopMessage == CalvaFen.NEnum.POP.ERROR) {
                        MessageBox.Show(ESystem.譯整段句子("Communication") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            } else {
                // The zero-ID message is shown whatever ePopMessage is.
                MessageBox.Show("CommunicationID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 除沒用通訊 deletes, in one statement, every Communication whose ID is listed by the view
        /// vCommunication_Unuse; that view decides what counts as unused. Rows are not passed
        /// through 查已使用 one by one as in 刪通訊.
        /// </summary>
        public static void 除沒用通訊(CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Remove Unuse Communication");
            CalvaFen.NVar.SUCCESS = false;

            EVar.selQuery = "DELETE FROM Communication WHERE CommunicationID IN (SELECT CommunicationID FROM vCommunication_Unuse)";
            CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
        }

        // Enhancement AddressHandling System.
        public static int 取州之國家證(int iStateID) {
            // 取州之國家證 answers from stored addresses, not from a state table. It takes the CountryID
            // of one Communication row with this StateID, limited to a single row by
            // CalvaFen.NVar.SQL_TOP and SQL_LIMIT. There is no ORDER BY, so if matching rows
            // disagree, which CountryID comes back is not fixed by this query.
            EVar.selQuery = "SELECT " + CalvaFen.NVar.SQL_TOP + " CountryID FROM Communication WHERE StateID=" + iStateID.ToString() + CalvaFen.NVar.SQL_LIMIT;
            return CalvaFen.NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Get Country ID of State"));
        }

        // Enhancement AddressHandling
        public static int 取城市之州證(int iCityID) {
            // Same approach for a city: the StateID comes from one stored address with this
            // CityID, picked without ordering.
            EVar.selQuery = "SELECT " + CalvaFen.NVar.SQL_TOP + " StateID FROM Communication WHERE CityID=" + iCityID.ToString() + CalvaFen.NVar.SQL_LIMIT;
            return CalvaFen.NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Get State ID of City"));
        }

        // Enhancement AddressHandling System.
        public static int 取城市之國家證(int iCityID) {
            // Same again, returning a CountryID for a city from one stored address.
            EVar.selQuery = "SELECT " + CalvaFen.NVar.SQL_TOP + " CountryID FROM Communication WHERE CityID=" + iCityID.ToString() + CalvaFen.NVar.SQL_LIMIT;
            return CalvaFen.NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Get Country ID of City"));
        }

        /// <summary>
        /// 讀通訊 resets twelve EVar contact fields to empty strings or 0, then copies them from one
        /// Communication row. Place and MailAddress go to the t-prefixed fields and the rest to ps
        /// and pi fields; CalvaFen.NVar.DATA_READ reports whether the copy happened.
        /// </summary>
        public static void 讀通訊(int iCommunicationID) {
            EVar.ptPlace = "";
            EVar.psPostalCode = "";
            EVar.piCityID = 0;
            EVar.piStateID = 0;
            EVar.piCountryID = 0;
            EVar.psWebSite = "";
            EVar.psHandphone = "";
            EVar.psPhoneNo = "";
            EVar.psFaxNo = "";
            EVar.psEmail = "";
            EVar.ptMailAddress = "";
            EVar.piAddressFormat = 0;

            CalvaFen.NVar.DATA_READ = false;
            EVar.selQuery = "SELECT Place, PostalCode, CityID, StateID, CountryID, WebSite, PhoneNo, Handphone, FaxNo, Email, MailAddress, AddressFormat " +
                "FROM Communication WHERE CommunicationID= " + iCommunicationID.ToString();

            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Location / Contact"));
            if (CalvaFen.NVar.SUCCESS) {
                // Convert.ToString maps DBNull to an empty string, so null text columns read as
                // blank.
                EVar.ptPlace = Convert.ToString(drData["Place"]);
                EVar.psPostalCode = Convert.ToString(drData["PostalCode"]);
                // Convert.ToInt32 throws on DBNull, so the three place IDs must be non-null in the
                // row; both writers here always supply them.
                EVar.piCityID = Convert.ToInt32(drData["CityID"]);
                EVar.piStateID = Convert.ToInt32(drData["StateID"]);
                EVar.piCountryID = Convert.ToInt32(drData["CountryID"]);
                EVar.psWebSite = Convert.ToString(drData["WebSite"]);
                EVar.psPhoneNo = Convert.ToString(drData["PhoneNo"]);
                EVar.psHandphone = Convert.ToString(drData["Handphone"]);
                EVar.psFaxNo = Convert.ToString(drData["FaxNo"]);
                EVar.psEmail = Convert.ToString(drData["Email"]);
                EVar.ptMailAddress = Convert.ToString(drData["MailAddress"]);
                EVar.piAddressFormat = Convert.ToInt32(drData["AddressFormat"]);
                CalvaFen.NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// 查是公司通訊 reports whether any Company row points at this Communication. The text begins at
        /// the column list with no SELECT keyword, the form every 查有無 call in this class uses. The
        /// 'CommunicationID &gt;0' clause makes an ID of 0 always answer false.
        /// </summary>
        public static bool 查是公司通訊(int iCommunicationID) {
            EVar.selQuery = " CommunicationID FROM Company WHERE CommunicationID >0 AND CommunicationID=" + iCommunicationID.ToString();
            return CalvaFen.NSQL.查有無(EVar.selQuery, ESystem.譯句子("Verify wheather is Company Address"));
        }
        //•••••••••••••••••••••••••••••中小微工通文據通訊 End••••••••••••••••••••••••••••••



        //•••••••••••••••••••••••••••••中小微工中中小微工 Start••••••••••••••••••••••••••••••
        //#####中小微工中中小微工人物 Start######
        public static void 增人物(int iCommunicationID, int iSaluteID, int iGenderID, string sFullName,
            string sGivenName, string sSurname, string sIdentityNo, string tPersonNote, bool bDisconPerson, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            // 增人物 inserts a Person when the full name is not blank and EShare.取證, given the full
            // name and identity number, finds no existing match. EVar.piPersonID ends as -1 for a
            // blank name, the matching row's ID, or the new key. UserName, UserPassword and the
            // login flags are not part of this insert; 改人物_用戶名密碼 sets them later.
            EVar.sPopTitle = ESystem.譯句子("Add Person");
            EVar.piPersonID = -1;
            CalvaFen.NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sFullName)) {
                // Both the name and the identity number go to the lookup, and the refusal message
                // shows them as 'Name (IdentityNo)'.
                EVar.piPersonID = EShare.取證(EEnum.Table.PERSON, sFullName, sIdentityNo);

                if (EVar.piPersonID < 0) {
                    EVar.piPersonID = EShare.取下證(EEnum.Table.PERSON);

                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    // Ten columns and ten values in matching order.
                    selQuery.Append("INSERT INTO Person (PersonID, CommunicationID, SaluteID, GenderID, FullName, GivenName, Surname, IdentityNo,  PersonNote, DisconPerson) VALUES ");
                    selQuery.Append("('" + EVar.piPersonID.ToString() + "', ");
                    selQuery.Append("'" + iCommunicationID.ToString() + "', ");
                    selQuery.Append("'" + iSaluteID.ToString() + "', ");
                    selQuery.Append("'" + iGenderID.ToString() + "', ");
                    // sGivenName, sSurname, sIdentityNo and tPersonNote are all dereferenced by
                    // Replace, so none may be null even though only the full name is validated.
                    selQuery.Append(CalvaFen.NVar.SQL_N + sFullName.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + sGivenName.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + sSurname.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + sIdentityNo.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + tPersonNote.Replace("'", "''").Trim() + "', ");
                    // The caller's bDisconPerson is written on insert, so a Person can be created
                    // already discontinued.
                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bDisconPerson) + "')");
                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Person") + " '" + sFullName + " (" + sIdentityNo + ")' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show(ESystem.譯整段句子("Full Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改人物 updates one Person in one of two shapes chosen by eUpdateField. NORMAL writes every
        /// editable column; ADDRESS does the same without PersonNote and DisconPerson, which is why
        /// those two parameters are optional and an ADDRESS caller can leave them at their
        /// defaults. The method checks for a positive ID and a non-blank name, that the row exists,
        /// and that EShare.查存在 in FULL_NAME mode finds no clash.
        /// </summary>
        public static void 改人物(CalvaFen.NEnum.COLUMN eUpdateField, int iPersonID, int iCommunicationID, int iSaluteID, int iGenderID, 
            string sFullName, string sGivenName, string sSurname, string sIdentityNo, string tPersonNote = "", bool bDisconPerson = false,
            CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Person");
            CalvaFen.NVar.SUCCESS = false;

            if (iPersonID > 0 && !string.IsNullOrWhiteSpace(sFullName)) {
                if (EShare.查存在(EEnum.Table.PERSON, iPersonID)) {
                    // The zeros and default fill the positional slots before the
                    // EEnum.Exist.FULL_NAME mode argument; the identity number is passed too.
                    if (!EShare.查存在(EEnum.Table.PERSON, iPersonID, sFullName, sIdentityNo, 0, 0, 0, 0, default, EEnum.Exist.FULL_NAME)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        // Only NORMAL and ADDRESS build a statement; with any other value selQuery
                        // stays empty when it reaches CalvaFen.NSQL.寫.
                        switch (eUpdateField) {     //// Enum CalvaFen.NEnum.COLUMN
                            case CalvaFen.NEnum.COLUMN.NORMAL:
                                selQuery.Append("UPDATE Person SET ");
                                selQuery.Append("CommunicationID='" + iCommunicationID.ToString() + "', ");
                                selQuery.Append("SaluteID='" + iSaluteID.ToString() + "', ");
                                selQuery.Append("GenderID='" + iGenderID.ToString() + "', ");
                                selQuery.Append("FullName= " + CalvaFen.NVar.SQL_N + sFullName.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("GivenName= " + CalvaFen.NVar.SQL_N + sGivenName.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("Surname= " + CalvaFen.NVar.SQL_N + sSurname.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("IdentityNo= " + CalvaFen.NVar.SQL_N + sIdentityNo.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("PersonNote= " + CalvaFen.NVar.SQL_N + tPersonNote.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("DisconPerson='" + CalvaFen.NConvert.翻是否為一零(bDisconPerson) + "' ");
                                selQuery.Append("WHERE PersonID=" + iPersonID.ToString());
                                break;
                            // ADDRESS ends at IdentityNo, closing it with a quote and a space
                            // instead of a comma because it is the last SET item; PersonNote and
                            // DisconPerson keep their stored values.
                            case CalvaFen.NEnum.COLUMN.ADDRESS:
                                selQuery.Append("UPDATE Person SET ");
                                selQuery.Append("CommunicationID='" + iCommunicationID.ToString() + "', ");
                                selQuery.Append("SaluteID='" + iSaluteID.ToString() + "', ");
                                selQuery.Append("GenderID='" + iGenderID.ToString() + "', ");
                                selQuery.Append("FullName= " + CalvaFen.NVar.SQL_N + sFullName.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("GivenName= " + CalvaFen.NVar.SQL_N + sGivenName.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("Surname= " + CalvaFen.NVar.SQL_N + sSurname.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("IdentityNo= " + CalvaFen.NVar.SQL_N + sIdentityNo.Replace("'", "''").Trim() + "' ");
                                selQuery.Append("WHERE PersonID=" + iPersonID.ToString());
                                break;
                        }
                        // Runs for both shapes; a Person update never includes images, so the
                        // plain writer is used.
                        CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Person") + " '" + sFullName + " (" + sIdentityNo + ")' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("PersonID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show(ESystem.譯整段句子("Full Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改人物_用戶名密碼 sets the login columns of an existing Person: user name, password, the
        /// PersonnelDept and AllowRemote flags, and AllowLogin, which is always written as 1. A
        /// non-blank user name must not be held by anyone else. A blank one skips that test, so any
        /// number of people may share an empty UserName.
        /// </summary>
        public static void 改人物_用戶名密碼(int iPersonID, string sUserName, string sUserPassword, bool bPersonnelDept, 
            bool bAllowRemote, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Person's UserName Password");
            CalvaFen.NVar.SUCCESS = false;

            if (iPersonID > 0) {
                if (EShare.查存在(EEnum.Table.PERSON, iPersonID)) {
                    // EShare.查存在 runs first even for a blank name; the OR then ignores its answer
                    // when sUserName is blank.
                    if (!EShare.查存在(EEnum.Table.PERSON, iPersonID, sUserName, "", 0, 0, 0, 0, default, EEnum.Exist.USER_NAME) || string.IsNullOrWhiteSpace(sUserName)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        selQuery.Append("UPDATE Person SET ");
                        // sUserName must be non-null: null passes IsNullOrWhiteSpace above but
                        // throws at Replace here.
                        selQuery.Append("UserName=" + CalvaFen.NVar.SQL_N + sUserName.Replace("'", "''").Trim() + "', ");
                        selQuery.Append("UserPassword= " + CalvaFen.NVar.SQL_N + sUserPassword.Replace("'", "''").Trim() + "', ");
                        selQuery.Append("PersonnelDept='" + CalvaFen.NConvert.翻是否為一零(bPersonnelDept) + "', ");
                        selQuery.Append("AllowRemote='" + CalvaFen.NConvert.翻是否為一零(bAllowRemote) + "', ");
                        // AllowLogin is set to 1 on every successful call, so setting credentials
                        // also re-enables login after 改變人物_可登錄 has turned it off.
                        selQuery.Append("AllowLogin='1' ");
                        selQuery.Append("WHERE PersonID=" + iPersonID.ToString());
                        CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                    } else {
                        MessageBox.Show(ESystem.譯句子("Person's User Name") + " '" + sUserName + "' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("PersonID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("PersonID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改人物_密碼 changes only the UserPassword of an existing Person with a positive ID. The user
        /// name and the login flags are left as they are, and no uniqueness test applies.
        /// </summary>
        public static void 改人物_密碼(int iPersonID, string sUserPassword, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Correct User Password");
            CalvaFen.NVar.SUCCESS = false;

            if (iPersonID > 0) {
                if (EShare.查存在(EEnum.Table.PERSON, iPersonID)) {
                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    selQuery.Append("UPDATE Person SET ");
                    // sUserPassword must be non-null, and the value is trimmed, so leading and
                    // trailing spaces are not stored.
                    selQuery.Append("UserPassword= " + CalvaFen.NVar.SQL_N + sUserPassword.Replace("'", "''").Trim() + "' ");
                    selQuery.Append("WHERE PersonID=" + iPersonID.ToString());
                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                } else {
                    MessageBox.Show("PersonID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("PersonID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改人物_在線 writes the Online flag of one existing Person, converted by 翻是否為一零 like the other
        /// flags.
        /// </summary>
        public static void 改人物_在線(int iPersonID, bool bOnline, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Correct Person Online");
            CalvaFen.NVar.SUCCESS = false;

            if (iPersonID > 0) {
                if (EShare.查存在(EEnum.Table.PERSON, iPersonID)) {
                    EVar.selQuery = "UPDATE Person SET Online='" + CalvaFen.NConvert.翻是否為一零(bOnline) + "' " +
                        "WHERE PersonID=" + iPersonID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show("PersonID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("PersonID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改人物_登入日 stamps LastLoginDate with DateTime.Today from the local clock, with the time
        /// dropped. The 'yyy' year specifier prints at least three digits, so a four-digit year
        /// comes out whole, and the text reads year-month-day with a two-digit month and day.
        /// </summary>
        public static void 改人物_登入日(int iPersonID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Correct Person Last Login Date");
            CalvaFen.NVar.SUCCESS = false;

            if (iPersonID > 0) {
                if (EShare.查存在(EEnum.Table.PERSON, iPersonID)) {
                    EVar.selQuery = "UPDATE Person SET LastLoginDate='" + DateTime.Today.ToString("yyy-MM-dd") + "' WHERE PersonID=" + iPersonID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show("PersonID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("PersonID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        // Version 3.0 : Add Person Allow Remote Access
        public static void 改變人物_遠程訪問(bool bAllowRemote, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // 改變人物_遠程訪問 sets AllowRemote to one value on every Person with a positive ID in a
            // single statement; rows with ID 0 or less keep their value. No per-row check is made
            // and no ID is needed.
            EVar.sPopTitle = ESystem.譯句子("Correct All Persons Allow Remote Access");
            CalvaFen.NVar.SUCCESS = false;

            EVar.selQuery = "UPDATE Person SET AllowRemote='" + CalvaFen.NConvert.翻是否為一零(bAllowRemote) + "' WHERE PersonID >0 ";
            CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
        }

        // Version 4.1 : Correct All Persons Allow Login
        public static void 改變人物_可登錄(CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // 改變人物_可登錄 switches login for all persons at once. In multi-user mode every Person
            // with a positive ID gets AllowLogin 1. Otherwise every Person except
            // CalvaFen.NVar.LOGIN_PERSON_ID gets 0, including rows with ID 0 or less. Example:
            // with MULTI_USER false and LOGIN_PERSON_ID 7, persons 3 and 9 become 0 and person 7
            // keeps its value.
            EVar.sPopTitle = ESystem.譯句子("Correct All Persons Allow Login");
            CalvaFen.NVar.SUCCESS = false;

            if (CalvaFen.NVar.MULTI_USER) {
                EVar.selQuery = "UPDATE Person SET AllowLogin='1' WHERE PersonID >0 ";
            } else {
                EVar.selQuery = "UPDATE Person SET AllowLogin='0' WHERE PersonID <>" + CalvaFen.NVar.LOGIN_PERSON_ID.ToString();
            }
            CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
        }

        /// <summary>
        /// 刪人物 uses the same guard as the other deletes: 0 is refused, a row that EShare.查已使用 finds
        /// referenced is kept with a message, and anything else is deleted by key.
        /// </summary>
        public static void 刪人物(int iPersonID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Person");
            CalvaFen.NVar.SUCCESS = false;

            if (iPersonID != 0) {
                if (!EShare.查已使用(EEnum.Table.PERSON, iPersonID)) {
                    EVar.selQuery = "DELETE FROM Person WHERE PersonID=" + iPersonID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Person") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("PersonID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        // Enhancement Version 3.0
        public static int 取用戶人物證(string sUserName) {
            // 取用戶人物證 trims before doubling quotes, while the writers double and then trim; the
            // result is the same for any input, since trimming removes only whitespace at the
            // ends. sUserName must be non-null. There is no ORDER BY or limit, so if several
            // persons share the name, including the empty name that 改人物_用戶名密碼 lets repeat, the
            // helper decides which PersonID is returned.
            EVar.selQuery = "SELECT PersonID FROM Person WHERE UserName= " + CalvaFen.NVar.SQL_N + sUserName.Trim().Replace("'", "''") + "'";
            return CalvaFen.NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Get User Person ID"));
        }







        /// <summary>
        /// dgv[Person] Send Email
        /// Version 2.8
        /// </summary>
        /// <param name="ORGANIZATION_ID">-1 mean all Organization, 0 Not Fixed</param>
        /// <param name="sFullName">'' mean Not Set</param>
        public static DataSet 選人物電郵(int iCountryID, int ORGANIZATION_ID, string sFullName, bool bDisconPerson, 
            string fs濾CompanyGroup, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            // Filter is avail. for "Person_Email_Where()" was figure in Delphi
            string sFilter_Country = null;
            // 選人物電郵 returns distinct email addresses from vPerson_Communication as a DataSet. Each
            // filter string is either empty or a clause beginning with ' AND ', so any mix of them
            // can follow the fixed 'PersonID >0' condition, with the caller's fs濾CompanyGroup
            // appended last.
            string sFilter_Organization = null;
            string sFilter_Name = null;
            string sFilter_Person = null;

            // Country 0 means no filter; every other value, negatives included, is matched
            // exactly.
            if (iCountryID == 0) {        // Not Fixed
                sFilter_Country = "";
            } else {
                sFilter_Country = " AND CountryID=" + iCountryID.ToString();
            }

            // Any negative value drops the organization filter. A zero or positive ID keeps
            // persons linked to it as bank, supplier, customer or employee, and also persons with
            // none of the four links (all four columns NULL). Example: ORGANIZATION_ID 2 keeps a
            // person with SupplierOrgID 2 and an unlinked person, but drops one linked only to
            // organization 5.
            if (ORGANIZATION_ID < 0) {
                sFilter_Organization = "";
            } else {
                sFilter_Organization = " AND (BankOrgID = " + ORGANIZATION_ID.ToString() + " OR SupplierOrgID = " + ORGANIZATION_ID.ToString() +
                    " OR CustomerOrgID = " + ORGANIZATION_ID.ToString() + " OR EmployeeOrgID = " + ORGANIZATION_ID.ToString() +
                    " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND EmployeeOrgID IS NULL)) ";
            }

            // This is a contains match: 'an' becomes a LIKE with % on both sides. Only quotes are
            // escaped, so % or _ in the input act as LIKE wildcards.
            if (string.IsNullOrWhiteSpace(sFullName)) {
                sFilter_Name = "";
            } else {
                sFilter_Name = " AND FullName LIKE " + CalvaFen.NVar.SQL_N + "%" + sFullName.Replace("'", "''") + "%' ";
            }

            // There is no 'either' option: false selects only DisconPerson=0 rows and true only
            // DisconPerson=1 rows.
            if (bDisconPerson) {
                sFilter_Person = " AND DisconPerson=1 ";
            } else {
                sFilter_Person = " AND DisconPerson=0 ";
            }

            // fs濾CompanyGroup is appended unchanged, so it must be empty or a complete clause
            // starting with ' AND ', like the filters above. DISTINCT collapses persons who share
            // an email into one row.
            EVar.selQuery = "SELECT DISTINCT Email FROM vPerson_Communication WHERE PersonID >0 " + sFilter_Country + sFilter_Organization + sFilter_Name + sFilter_Person + fs濾CompanyGroup;
            return CalvaFen.NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Person Email"));
        }

        /// <summary>
        /// 讀人物 reads from vPerson_Communication, which also carries MailAddress, so
        /// EVar.ptMailAddress is filled alongside the Person fields. EVar.pbDisconPerson defaults
        /// to true, so after a failed read the person appears discontinued. EVar.piPersonID is not
        /// set; the caller keeps the ID it passed.
        /// </summary>
        public static void 讀人物(int PersonID) {
            EVar.piCommunicationID = 0;
            EVar.piSaluteID = 0;
            EVar.piGenderID = 0;
            EVar.psFullName = "";
            EVar.psGivenName = "";
            EVar.psSurname = "";
            EVar.psIdentityNo = "";
            EVar.ptPersonNote = "";
            EVar.ptMailAddress = "";
            EVar.pbDisconPerson = true;

            CalvaFen.NVar.DATA_READ = false;
            EVar.selQuery = "SELECT CommunicationID, SaluteID, GenderID, FullName, GivenName, Surname, IdentityNo, PersonNote, MailAddress, DisconPerson " +
                "FROM vPerson_Communication WHERE PersonID= " + PersonID.ToString();

            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Person"));
            if (CalvaFen.NVar.SUCCESS) {
                EVar.piCommunicationID = Convert.ToInt32(drData["CommunicationID"]);
                EVar.piSaluteID = Convert.ToInt32(drData["SaluteID"]);
                EVar.piGenderID = Convert.ToInt32(drData["GenderID"]);
                EVar.psFullName = Convert.ToString(drData["FullName"]);
                EVar.psGivenName = Convert.ToString(drData["GivenName"]);
                EVar.psSurname = Convert.ToString(drData["Surname"]);
                EVar.psIdentityNo = Convert.ToString(drData["IdentityNo"]);
                EVar.ptPersonNote = Convert.ToString(drData["PersonNote"]);
                EVar.ptMailAddress = Convert.ToString(drData["MailAddress"]);
                EVar.pbDisconPerson = Convert.ToBoolean(drData["DisconPerson"]);
                CalvaFen.NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// MySelf Login Read Console
        /// </summary>
        public static void 讀用戶登入(string sUserName, string sUserPassword) {
            // 讀用戶登入 looks up the account in vPerson_UserLevel whose user name and password both
            // match, and copies its identity into EVar. The defaults describe no user: PersonID 0,
            // OrganizationID -1, no rights and a fixed LastLoginDate. Null arguments are treated
            // as empty strings through ??.
            EVar.piPersonID = 0;
            EVar.piOrganizationID = -1;
            EVar.psFullName = "";
            EVar.pbPersonnelDept = false;
            EVar.pbAllowRemote = false;
            EVar.pyLastLoginDate = new DateTime(2017, 1, 1);

            CalvaFen.NVar.DATA_READ = false;
            // If several rows match, ORDER BY EmployeeID DESC with the one-row limit picks the row
            // with the highest EmployeeID, for example 12 over 4.
            EVar.selQuery = "SELECT " + CalvaFen.NVar.SQL_TOP + " PersonID, OrganizationID, FullName, PersonnelDept, AllowRemote, LastLoginDate " +
                "FROM vPerson_UserLevel WHERE UserName= " + CalvaFen.NVar.SQL_N + (sUserName ?? "").Replace("'", "''") + "' AND UserPassword=" + CalvaFen.NVar.SQL_N + (sUserPassword ?? "").Replace("'", "''") + "' ORDER BY EmployeeID DESC " + CalvaFen.NVar.SQL_LIMIT;

            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read User Login"));
            // DATA_READ is the login outcome: it is true only when a matching row was copied, and
            // PersonID stays 0 otherwise.
            if (CalvaFen.NVar.SUCCESS) {
                EVar.piPersonID = Convert.ToInt32(drData["PersonID"]);
                EVar.piOrganizationID = Convert.ToInt32(drData["OrganizationID"]);
                EVar.psFullName = Convert.ToString(drData["FullName"]);
                EVar.pbPersonnelDept = Convert.ToBoolean(drData["PersonnelDept"]);
                EVar.pbAllowRemote = Convert.ToBoolean(drData["AllowRemote"]);
                // Convert.ToDateTime throws on DBNull, so LastLoginDate must be non-null for a row
                // to load; 改人物_登入日 is the method here that writes it.
                EVar.pyLastLoginDate = Convert.ToDateTime(drData["LastLoginDate"]);
                CalvaFen.NVar.DATA_READ = true;
            }
        }

        // Enhancement V5.1 : Check all Person discontinued (Com is not allow for login and can not set to discontin.)
        public static bool 查全部負責員工已中止(int iPersonID) {
            // 查全部負責員工已中止 returns true when vPerson_Incharge_Employee has no row for the person
            // with a positive InchargeComID or an active employment (DisconEmployee=0). The result
            // negates 查有無, so a person with no rows in the view also counts as fully discontinued.
            EVar.selQuery = " PersonID FROM vPerson_Incharge_Employee WHERE (InchargeComID >0 OR DisconEmployee=0) AND PersonID =" + iPersonID.ToString();
            return !CalvaFen.NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check all Person discontinued"));
        }
        //#####中小微工中中小微工人物 End######
        //•••••••••••••••••••••••••••••中小微工中中小微工 End••••••••••••••••••••••••••••••



        //•••••••••••••••••••••••••••••中小微工職工小微工 Start••••••••••••••••••••••••••••••
        //#####中小微工職工小微工員工 Start######
        // Version 2.8
        public static void 增員工(int iPersonID, string sEmployeeNo, DateTime yDateBirth, DateTime yDateJoin, DateTime yDateLeft,
            string sEmergencyContact, string sContactPerson, string tEmployeeNote, bool bDisconEmployee, 
            byte[] gEmployeePhoto, byte[] gSignature, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            // 增員工 inserts an Employee for an existing person under the current
            // CalvaFen.NVar.ORGANIZATION_ID, not under an organization passed in. The duplicate
            // lookup is given the employee number, the person and that organization. The popup
            // title is stored untranslated and passed through ESystem.譯句子 only when a message is
            // shown; the write helper receives it untranslated.
            EVar.sPopTitle = "Add Employee";
            EVar.piEmployeeID = -1;
            // EXIST is cleared along with SUCCESS; with POP.MSG_EXIST or POP.OPTION, a duplicate
            // sets EXIST instead of showing a message.
            CalvaFen.NVar.EXIST = false;
            CalvaFen.NVar.SUCCESS = false;

            if (iPersonID > 0 && !string.IsNullOrWhiteSpace(sEmployeeNo)) {
                // A negative result lets the insert go ahead; otherwise EVar.piEmployeeID keeps
                // the matched ID.
                EVar.piEmployeeID = EShare.取證(EEnum.Table.EMPLOYEE, sEmployeeNo, "", iPersonID, CalvaFen.NVar.ORGANIZATION_ID);

                if (EVar.piEmployeeID < 0) {
                    EVar.piEmployeeID = EShare.取下證(EEnum.Table.EMPLOYEE);

                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    selQuery.Append("INSERT INTO Employee (EmployeeID, PersonID, OrganizationID, EmployeeNo, DateBirth, DateJoin, DateLeft, EmergencyContact, ContactPerson, EmployeeNote, DisconEmployee, EmployeePhoto, Signature) VALUES ");
                    selQuery.Append("('" + EVar.piEmployeeID.ToString() + "', ");
                    selQuery.Append("'" + iPersonID.ToString() + "', ");
                    // OrganizationID comes from the shared static CalvaFen.NVar.ORGANIZATION_ID,
                    // the same value used in the duplicate lookup above.
                    selQuery.Append("'" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + sEmployeeNo.Replace("'", "''").Trim() + "', ");
                    // Dates are written as year-month-day text, and only the date part is kept.
                    selQuery.Append("'" + yDateBirth.Date.ToString("yyy-MM-dd") + "', ");
                    selQuery.Append("'" + yDateJoin.Date.ToString("yyy-MM-dd") + "', ");
                    // DateLeft is stored only for a discontinued employee; an active one gets NULL
                    // whatever yDateLeft holds.
                    if (bDisconEmployee) {
                        selQuery.Append("'" + yDateLeft.Date.ToString("yyy-MM-dd") + "', ");
                    } else {
                        selQuery.Append("NULL, ");
                    }
                    selQuery.Append(CalvaFen.NVar.SQL_N + sEmergencyContact.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + sContactPerson.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + tEmployeeNote.Replace("'", "''").Trim() + "', ");
                    // Photo first, signature second, bound by 寫_含圖像 to @EmployeePhoto and
                    // @Signature.
                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bDisconEmployee) + "', @EmployeePhoto, @Signature) ");
                    EShare.寫_含圖像(EEnum.Table.EMPLOYEE, selQuery.ToString(), EVar.sPopTitle, gEmployeePhoto, gSignature);
                } else {
                    // Only EXIST is set here and SUCCESS stays false, unlike 增項目, 增材料 and 增產品,
                    // which set both in the same case.
                    if (ePopMessage == CalvaFen.NEnum.POP.MSG_EXIST || ePopMessage == CalvaFen.NEnum.POP.OPTION) {
                        CalvaFen.NVar.EXIST = true;
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Employee No") + " '" + sEmployeeNo + "' existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            } else {
                // Also reached for a person ID of 0 or less, though the message names only the
                // employee number.
                MessageBox.Show(ESystem.譯整段句子("Employee No") + " MUST NOT Blank.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        // Version 2.8
        public static void 改員工(int iEmployeeID, int iPersonID, DateTime yDateBirth, DateTime yDateJoin, DateTime yDateLeft,
            string sEmergencyContact, string sContactPerson, string tEmployeeNote, bool bDisconEmployee, 
            byte[] gEmployeePhoto, byte[] gSignature, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            // 改員工 rewrites the dates, contacts, note, flag, photo and signature of one Employee,
            // but never its EmployeeNo, PersonID or OrganizationID. iPersonID serves only for the
            // positive check and the clash lookup with the current ORGANIZATION_ID. As in 增員工, the
            // title is translated only for messages.
            EVar.sPopTitle = "Correct Employee";
            CalvaFen.NVar.SUCCESS = false;

            if (iEmployeeID > 0 && iPersonID > 0) {
                if (EShare.查存在(EEnum.Table.EMPLOYEE, iEmployeeID)) {
                    // Refused when 查存在, given this employee, the person and the current
                    // organization, reports a clash.
                    if (!EShare.查存在(EEnum.Table.EMPLOYEE, iEmployeeID, "", "", iPersonID, CalvaFen.NVar.ORGANIZATION_ID)) {
                        // Version 2.8 There is no limit on Photo Size(such as up to 64kb), but it needs try what size can be show to screen normally.
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        selQuery.Append("UPDATE Employee SET ");
                        selQuery.Append("DateBirth='" + yDateBirth.Date.ToString("yyy-MM-dd") + "', ");
                        selQuery.Append("DateJoin='" + yDateJoin.Date.ToString("yyy-MM-dd") + "', ");
                        // Clearing the discontinued flag sets DateLeft back to NULL; setting it
                        // stores the date from yDateLeft.
                        if (bDisconEmployee) {
                            selQuery.Append("DateLeft='" + yDateLeft.Date.ToString("yyy-MM-dd") + "', ");
                        } else {
                            selQuery.Append("DateLeft=NULL, ");
                        }
                        selQuery.Append("EmergencyContact=" + CalvaFen.NVar.SQL_N + sEmergencyContact.Replace("'", "''").Trim() + "', ");
                        selQuery.Append("ContactPerson=" + CalvaFen.NVar.SQL_N + sContactPerson.Replace("'", "''").Trim() + "', ");
                        selQuery.Append("EmployeeNote=" + CalvaFen.NVar.SQL_N + tEmployeeNote.Replace("'", "''").Trim() + "', ");
                        selQuery.Append("DisconEmployee='" + CalvaFen.NConvert.翻是否為一零(bDisconEmployee) + "', ");
                        // Both images are always rebound. To keep them, the caller passes the
                        // current bytes, such as those 讀員工 leaves in EVar.pgEmployeePhoto and
                        // EVar.pgSignature.
                        selQuery.Append("EmployeePhoto=@EmployeePhoto, Signature=@Signature ");
                        selQuery.Append("WHERE EmployeeID=" + Convert.ToString(iEmployeeID));
                        EShare.寫_含圖像(EEnum.Table.EMPLOYEE, selQuery.ToString(), EVar.sPopTitle, gEmployeePhoto, gSignature);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Employee") + " existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("EmployeeID NOT exist.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("EmployeeID MUST NOT Zero.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        public static void 改員工_簽名(int EMPLOYEE_ID, byte[] gSignature, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = "Correct Employee's Signature";
            CalvaFen.NVar.SUCCESS = false;

            if (EMPLOYEE_ID > 0) {
                if (EShare.查存在(EEnum.Table.EMPLOYEE, EMPLOYEE_ID)) {
                    EVar.selQuery = "UPDATE Employee SET Signature=@Signature WHERE EmployeeID=" + EMPLOYEE_ID.ToString();
                    EShare.寫_含圖像(EEnum.Table.EMPLOYEE, EVar.selQuery, EVar.sPopTitle, null, gSignature);
                } else {
                    MessageBox.Show("EmployeeID NOT exist.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("EmployeeID MUST NOT Zero.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪員工 follows the common delete guard: 0 is refused, referenced rows are kept, and
        /// anything else is deleted by key.
        /// </summary>
        public static void 刪員工(int EMPLOYEE_ID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Employee");
            CalvaFen.NVar.SUCCESS = false;

            if (EMPLOYEE_ID != 0) {
                if (!EShare.查已使用(EEnum.Table.EMPLOYEE, EMPLOYEE_ID)) {
                    EVar.selQuery = "DELETE FROM Employee WHERE EmployeeID=" + EMPLOYEE_ID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Employee") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("EmployeeID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 取員工簽名 returns the stored signature bytes, or null when the read failed or the column is
        /// DBNull. The &amp;&amp; is evaluated left to right, so drData is never indexed when
        /// SUCCESS is false.
        /// </summary>
        public static byte[] 取員工簽名(int EMPLOYEE_ID) {
            EVar.selQuery = "SELECT Signature FROM Employee WHERE EmployeeID= " + EMPLOYEE_ID.ToString();

            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Get Employee's Signature"));
            return CalvaFen.NVar.SUCCESS && drData["Signature"] != DBNull.Value ? (byte[])drData["Signature"] : null;
        }

        /// <summary>
        /// dgv[Employee] Send Email
        /// Version 2.8
        /// </summary>
        /// <param name="ORGANIZATION_ID">-1 mean all Organization, 0 Not Fixed</param>
        /// <param name="sFullName">'' mean Not Set</param>
        public static DataSet 選員工電郵(int iCountryID, int ORGANIZATION_ID, string sFullName, bool bDisconEmployee,
            CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            // Filter is avail. for "Employee_Email_Where()" was figure in Delphi
            string sFilter_Country = null;
            // 選員工電郵 uses the same filter scheme as 選人物電郵 over vEmployee_Communication, with two
            // differences. Its organization filter is an exact OrganizationID match, so unlinked
            // employees are not added, and it takes no extra caller clause.
            string sFilter_Organization = null;
            string sFilter_Name = null;
            string sFilter_Employee = null;

            if (iCountryID == 0) {        // Not Fixed
                sFilter_Country = "";
            } else {
                sFilter_Country = " AND CountryID=" + iCountryID.ToString();
            }

            if (ORGANIZATION_ID < 0) {
                sFilter_Organization = "";
            } else {
                // Here 0 is a real ID and matches only OrganizationID=0 rows; only a negative
                // value means all organizations.
                sFilter_Organization = " AND OrganizationID=" + ORGANIZATION_ID.ToString();
            }

            if (string.IsNullOrWhiteSpace(sFullName)) {
                sFilter_Name = "";
            } else {
                sFilter_Name = " AND FullName LIKE " + CalvaFen.NVar.SQL_N + "%" + sFullName.Replace("'", "''") + "%' ";
            }

            if (bDisconEmployee) {
                sFilter_Employee = " AND DisconEmployee=1 ";
            } else {
                sFilter_Employee = " AND DisconEmployee=0 ";
            }

            // The fixed 'EmployeeID >0' condition gives each optional ' AND ...' filter something
            // to follow.
            EVar.selQuery = "SELECT DISTINCT Email FROM vEmployee_Communication WHERE EmployeeID >0 " + sFilter_Country + sFilter_Organization + sFilter_Name + sFilter_Employee;
            return CalvaFen.NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Employee's Email"));
        }

        /// <summary>
        /// 讀員工 loads person and employee fields, including PersonID and CommunicationID, from
        /// vEmployee_Communication into EVar. Birth and join dates default to today, so a failed
        /// read shows today's date rather than a blank. DateLeft and the discontinued flag are
        /// neither reset nor read here, so they keep whatever an earlier call left.
        /// </summary>
        public static void 讀員工(int EMPLOYEE_ID) {
            EVar.piCommunicationID = 0;
            EVar.piPersonID = 0;
            EVar.piSaluteID = 0;
            EVar.piGenderID = 0;
            EVar.psEmployeeNo = "";
            EVar.psFullName = "";
            EVar.psGivenName = "";
            EVar.psSurname = "";
            EVar.psIdentityNo = "";
            EVar.pyDateBirth = DateTime.Today;
            EVar.pyDateJoin = DateTime.Today;
            EVar.psEmergencyContact = "";
            EVar.psContactPerson = "";
            EVar.ptEmployeeNote = "";
            EVar.pgEmployeePhoto = null;
            EVar.pgSignature = null;

            CalvaFen.NVar.DATA_READ = false;
            EVar.selQuery = "SELECT CommunicationID, PersonID, SaluteID, GenderID, EmployeeNo, FullName, GivenName, Surname, " +
                "IdentityNo, DateBirth, DateJoin, EmergencyContact, ContactPerson, EmployeeNote, EmployeePhoto, Signature " +
                "FROM vEmployee_Communication WHERE EmployeeID= " + EMPLOYEE_ID.ToString();

            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Employee"));
            if (CalvaFen.NVar.SUCCESS) {
                EVar.piCommunicationID = Convert.ToInt32(drData["CommunicationID"]);
                EVar.piPersonID = Convert.ToInt32(drData["PersonID"]);
                EVar.piSaluteID = Convert.ToInt32(drData["SaluteID"]);
                EVar.piGenderID = Convert.ToInt32(drData["GenderID"]);
                EVar.psEmployeeNo = Convert.ToString(drData["EmployeeNo"]);
                EVar.psFullName = Convert.ToString(drData["FullName"]);
                EVar.psGivenName = Convert.ToString(drData["GivenName"]);
                EVar.psSurname = Convert.ToString(drData["Surname"]);
                EVar.psIdentityNo = Convert.ToString(drData["IdentityNo"]);
                // Convert.ToDateTime throws on DBNull; both dates are always written by 增員工 and
                // 改員工, so rows saved through them meet this.
                EVar.pyDateBirth = Convert.ToDateTime(drData["DateBirth"]);
                EVar.pyDateJoin = Convert.ToDateTime(drData["DateJoin"]);
                EVar.psEmergencyContact = Convert.ToString(drData["EmergencyContact"]);
                EVar.psContactPerson = Convert.ToString(drData["ContactPerson"]);
                EVar.ptEmployeeNote = Convert.ToString(drData["EmployeeNote"]);
                // Both images are cast straight to byte[], so a DBNull photo or signature throws
                // InvalidCastException before DATA_READ is set, whereas 取員工簽名 returns null for the
                // same column.
                EVar.pgEmployeePhoto = (byte[])drData["EmployeePhoto"];
                EVar.pgSignature = (byte[])drData["Signature"];
                CalvaFen.NVar.DATA_READ = true;
            }
        }
        //#####中小微工職工小微工員工 End######
        //•••••••••••••••••••••••••••••中小微工職工小微工 End••••••••••••••••••••••••••••••



        public static void 增項目(CalvaFen.NEnum.COLUMN eUpdateField, int iUnitID, int iCategoryID, string sItemCode, string sItemName, string sItemNo, bool bIntangibleItem,
            string sItemBarCode = "", string tItemFeature = "", string tItemSpecification = "", string tItemNote = "", byte[] gItemPhoto = null, bool bDisconItem = false, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            // 增項目 inserts an Item after three uniqueness tests, in order: name with number through
            // 取證, then item code, then barcode. Only the first test reports through ePopMessage
            // and EXIST; the other two always show a message. eUpdateField picks the insert:
            // NORMAL writes every column with the photo as a parameter, while BARCODE writes only
            // the identifying columns through the plain writer and leaves the others out of the
            // statement.
            EVar.sPopTitle = "Add Item";
            EVar.piItemID = -1;
            CalvaFen.NVar.EXIST = false;
            CalvaFen.NVar.SUCCESS = false;

            // Unit 0 is accepted (>= 0), unlike the positive checks used for most IDs. A blank
            // name or number takes the 'Item Name MUST NOT Blank' branch.
            if (iUnitID >= 0 && !string.IsNullOrWhiteSpace(sItemName) && !string.IsNullOrWhiteSpace(sItemNo)) {
                EVar.piItemID = EShare.取證(EEnum.Table.ITEM, sItemName, sItemNo);

                if (EVar.piItemID < 0) {
                    // The code test runs even for an empty code, with ID 0 since there is no row
                    // to exclude; 改項目 instead skips the test when the code is empty.
                    if (!EShare.查存在(EEnum.Table.ITEM, 0, sItemCode, "", 0, 0, 0, 0, default, EEnum.Exist.ITEM_CODE)) {
                        // Prepare New Item ID, And Check Barcode exist
                        if (!EShare.查存在(EEnum.Table.ITEM, 0, sItemBarCode, "", 0, 0, 0, 0, default, EEnum.Exist.ITEM_BARCODE)) {
                            // The key is drawn only after every check has passed.
                            EVar.piItemID = EShare.取下證(EEnum.Table.ITEM);

                            System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                            // Only NORMAL and BARCODE build and write a statement. For any other
                            // value nothing is written and SUCCESS stays false, so the test below
                            // resets EVar.piItemID to -1.
                            switch (eUpdateField)     //// Enum CalvaFen.NEnum.COLUMN
                            {
                                case CalvaFen.NEnum.COLUMN.NORMAL:
                                    selQuery.Append("INSERT INTO Item (ItemID, UnitID, CategoryID, ItemCode, ItemName, ItemNo, IntangibleItem, ItemBarCode, ItemFeature, ItemSpecification, ItemNote, ItemPhoto, DisconItem) VALUES ");
                                    selQuery.Append("('" + EVar.piItemID.ToString() + "', ");
                                    selQuery.Append("'" + iUnitID.ToString() + "', ");
                                    selQuery.Append("'" + iCategoryID.ToString() + "', ");
                                    selQuery.Append(CalvaFen.NVar.SQL_N + sItemCode.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append(CalvaFen.NVar.SQL_N + sItemName.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append(CalvaFen.NVar.SQL_N + sItemNo.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bIntangibleItem) + "', ");
                                    // ItemBarCode opens with a plain quote rather than SQL_N, in
                                    // both insert shapes and in the updates.
                                    selQuery.Append("'" + sItemBarCode.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append(CalvaFen.NVar.SQL_N + tItemFeature.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append(CalvaFen.NVar.SQL_N + tItemSpecification.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append(CalvaFen.NVar.SQL_N + tItemNote.Replace("'", "''").Trim() + "', ");
                                    // The photo is bound by 寫_含圖像; a null gItemPhoto is handed to
                                    // it as it is.
                                    selQuery.Append("@ItemPhoto, ");
                                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bDisconItem) + "')");
                                    EShare.寫_含圖像(EEnum.Table.ITEM, selQuery.ToString(), EVar.sPopTitle, gItemPhoto);
                                    break;
                                // BARCODE leaves out CategoryID, feature, specification, note,
                                // photo and DisconItem, and is written with CalvaFen.NSQL.寫
                                // because its statement has no @ItemPhoto.
                                case CalvaFen.NEnum.COLUMN.BARCODE:    //// Version 2.8 : Insert May need to edit a new Item Barcode
                                    // Version 5.0 : Column[IntangibleItem, ItemBarCode]
                                    selQuery.Append("INSERT INTO Item (ItemID, UnitID, ItemCode, ItemName, ItemNo, IntangibleItem, ItemBarCode) VALUES ");
                                    selQuery.Append("('" + EVar.piItemID.ToString() + "', ");
                                    selQuery.Append("'" + iUnitID.ToString() + "', ");
                                    selQuery.Append(CalvaFen.NVar.SQL_N + sItemCode.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append(CalvaFen.NVar.SQL_N + sItemName.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append(CalvaFen.NVar.SQL_N + sItemNo.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bIntangibleItem) + "',");
                                    selQuery.Append("'" + sItemBarCode.Replace("'", "''").Trim() + "')");
                                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                                    break;
                            }
                            // A failed write rolls EVar.piItemID back to -1, so a new key that was
                            // not stored is not left for the caller.
                            if (!CalvaFen.NVar.SUCCESS) {
                                EVar.piItemID = -1;
                            }
                        } else {
                            MessageBox.Show(ESystem.譯整段句子("Barcode") + " '" + sItemBarCode + "' existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                        }
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("ItemCode") + " '" + sItemCode + "' existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    // With MSG_EXIST or OPTION, an existing item counts as success: EXIST and
                    // SUCCESS are both true and EVar.piItemID holds the existing ID, so the caller
                    // can carry on with that item.
                    if (ePopMessage == CalvaFen.NEnum.POP.MSG_EXIST || ePopMessage == CalvaFen.NEnum.POP.OPTION) {
                        CalvaFen.NVar.EXIST = true;
                        CalvaFen.NVar.SUCCESS = true;
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Item Name") + " '" + sItemName + "' existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            } else {
                MessageBox.Show(ESystem.譯整段句子("Item Name") + " MUST NOT Blank.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改項目 updates one Item after four checks: the row exists, the name with number does not
        /// clash (ITEM_NAME_NO), and a non-empty code and a non-empty barcode are each free.
        /// eUpdateField selects the columns: NORMAL writes all of them, ADDRESS all but ItemNote
        /// and DisconItem, and BARCODE only the unit, name, number, intangible flag and barcode.
        /// </summary>
        public static void 改項目(CalvaFen.NEnum.COLUMN eUpdateField, int iItemID, int iUnitID, int iCategoryID, string sItemCode, string sItemName, string sItemNo, bool bIntangibleItem,
            string sItemBarCode = "", string tItemFeature = "", string tItemSpecification = "", string tItemNote = "", byte[] gItemPhoto = null, bool bDisconItem = false, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = "Correct Item";
            CalvaFen.NVar.SUCCESS = false;
            // Set before validation, so EVar.piItemID names this item whatever the outcome, unlike
            // 增項目, which starts at -1.
            EVar.piItemID = iItemID;

            if (iItemID > 0 && iUnitID >= 0 && !string.IsNullOrWhiteSpace(sItemName) && !string.IsNullOrWhiteSpace(sItemNo)) {
                if (EShare.查存在(EEnum.Table.ITEM, iItemID)) {
                    if (!EShare.查存在(EEnum.Table.ITEM, iItemID, sItemName, sItemNo, 0, 0, 0, 0, default, EEnum.Exist.ITEM_NAME_NO)) {
                        // The comparison is with "" exactly, so a code made only of spaces is
                        // still looked up.
                        if (sItemCode == "" || !EShare.查存在(EEnum.Table.ITEM, iItemID, sItemCode, "", 0, 0, 0, 0, default, EEnum.Exist.ITEM_CODE)) {
                            if (sItemBarCode == "" || !EShare.查存在(EEnum.Table.ITEM, iItemID, sItemBarCode, "", 0, 0, 0, 0, default, EEnum.Exist.ITEM_BARCODE)) {
                                System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                                switch (eUpdateField)     //// Enum CalvaFen.NEnum.COLUMN
                                {
                                    case CalvaFen.NEnum.COLUMN.NORMAL:
                                        selQuery.Append("UPDATE Item SET ");
                                        selQuery.Append("UnitID='" + iUnitID.ToString() + "', ");
                                        selQuery.Append("CategoryID='" + iCategoryID.ToString() + "', ");
                                        selQuery.Append("ItemCode= " + CalvaFen.NVar.SQL_N + sItemCode.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemName= " + CalvaFen.NVar.SQL_N + sItemName.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemNo= " + CalvaFen.NVar.SQL_N + sItemNo.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("IntangibleItem='" + CalvaFen.NConvert.翻是否為一零(bIntangibleItem) + "', ");
                                        selQuery.Append("ItemBarCode='" + sItemBarCode.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemFeature= " + CalvaFen.NVar.SQL_N + tItemFeature.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemSpecification= " + CalvaFen.NVar.SQL_N + tItemSpecification.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemNote= " + CalvaFen.NVar.SQL_N + tItemNote.Replace("'", "''").Trim() + "', ");
                                        // NORMAL and ADDRESS rebind ItemPhoto, so gItemPhoto must
                                        // carry the current bytes to keep the image.
                                        selQuery.Append("ItemPhoto=@ItemPhoto, ");
                                        selQuery.Append("DisconItem='" + CalvaFen.NConvert.翻是否為一零(bDisconItem) + "' ");
                                        selQuery.Append("WHERE ItemID=" + iItemID.ToString());
                                        break;
                                    case CalvaFen.NEnum.COLUMN.ADDRESS:
                                        selQuery.Append("UPDATE Item SET ");
                                        selQuery.Append("UnitID='" + iUnitID.ToString() + "', ");
                                        selQuery.Append("CategoryID='" + iCategoryID.ToString() + "', ");
                                        selQuery.Append("ItemCode= " + CalvaFen.NVar.SQL_N + sItemCode.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemName= " + CalvaFen.NVar.SQL_N + sItemName.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemNo= " + CalvaFen.NVar.SQL_N + sItemNo.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("IntangibleItem='" + CalvaFen.NConvert.翻是否為一零(bIntangibleItem) + "', ");
                                        selQuery.Append("ItemBarCode='" + sItemBarCode.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemFeature= " + CalvaFen.NVar.SQL_N + tItemFeature.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemSpecification= " + CalvaFen.NVar.SQL_N + tItemSpecification.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemPhoto=@ItemPhoto ");
                                        selQuery.Append("WHERE ItemID=" + iItemID.ToString());
                                        break;
                                    // BARCODE does not write CategoryID or ItemCode, so it cannot
                                    // change either one, though the code check above still runs.
                                    case CalvaFen.NEnum.COLUMN.BARCODE:
                                        selQuery.Append("UPDATE Item SET ");
                                        selQuery.Append("UnitID='" + iUnitID.ToString() + "', ");
                                        selQuery.Append("ItemName= " + CalvaFen.NVar.SQL_N + sItemName.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("ItemNo= " + CalvaFen.NVar.SQL_N + sItemNo.Replace("'", "''").Trim() + "', ");
                                        selQuery.Append("IntangibleItem='" + CalvaFen.NConvert.翻是否為一零(bIntangibleItem) + "', ");
                                        selQuery.Append("ItemBarCode='" + sItemBarCode.Replace("'", "''").Trim() + "' ");
                                        selQuery.Append("WHERE ItemID=" + iItemID.ToString());
                                        break;
                                }

                                // Version 2.8 : Avoid the Photo insert Null
                                if (eUpdateField == CalvaFen.NEnum.COLUMN.BARCODE) {
                                    // BARCODE goes through the plain writer because its statement
                                    // has no @ItemPhoto. Every other value, including one that
                                    // built no statement, goes through 寫_含圖像 with the photo.
                                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                                } else {
                                    EShare.寫_含圖像(EEnum.Table.ITEM, selQuery.ToString(), EVar.sPopTitle, gItemPhoto);
                                }
                            } else {
                                MessageBox.Show(ESystem.譯整段句子("Item Barcode") + " '" + sItemBarCode + "' existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                            }
                        } else {
                            MessageBox.Show(ESystem.譯整段句子("Item Code") + " '" + sItemCode + "' existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                        }
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Item Name") + " '" + sItemName + "' existed.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("ItemID NOT exist.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show(ESystem.譯整段句子("Item Name") + " MUST NOT Blank.", ESystem.譯句子(EVar.sPopTitle), MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪項目 uses the common delete guard: 0 is refused, referenced rows are kept, and anything
        /// else is deleted by key.
        /// </summary>
        public static void 刪項目(int iItemID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Item");
            CalvaFen.NVar.SUCCESS = false;

            if (iItemID != 0) {
                if (!EShare.查已使用(EEnum.Table.ITEM, iItemID)) {
                    EVar.selQuery = "DELETE FROM Item WHERE ItemID=" + iItemID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Item") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("ItemID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 讀項目 fills the Item fields of EVar from one row and does not touch EVar.piItemID. The two
        /// booleans default to false and the photo to null until a row is copied.
        /// </summary>
        public static void 讀項目(int iItemID) {
            EVar.piUnitID = 0;
            EVar.piCategoryID = 0;
            EVar.psItemCode = "";
            EVar.psItemName = "";
            EVar.psItemNo = "";
            EVar.psItemBarCode = "";
            EVar.ptItemFeature = "";
            EVar.ptItemSpecification = "";
            EVar.ptItemNote = "";
            EVar.pbIntangibleItem = false;
            EVar.pbDisconItem = false;
            EVar.pgItemPhoto = null;

            CalvaFen.NVar.DATA_READ = false;
            EVar.selQuery = "SELECT UnitID, CategoryID, ItemCode, ItemName, ItemNo, ItemBarCode, ItemFeature, ItemSpecification, ItemNote, IntangibleItem, DisconItem, ItemPhoto " +
                "FROM Item WHERE ItemID= " + iItemID.ToString();

            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Item"));
            if (CalvaFen.NVar.SUCCESS) {
                EVar.piUnitID = Convert.ToInt32(drData["UnitID"]);
                EVar.piCategoryID = Convert.ToInt32(drData["CategoryID"]);
                EVar.psItemCode = Convert.ToString(drData["ItemCode"]);
                EVar.psItemName = Convert.ToString(drData["ItemName"]);
                EVar.psItemNo = Convert.ToString(drData["ItemNo"]);
                EVar.psItemBarCode = Convert.ToString(drData["ItemBarCode"]);
                EVar.ptItemFeature = Convert.ToString(drData["ItemFeature"]);
                EVar.ptItemSpecification = Convert.ToString(drData["ItemSpecification"]);
                EVar.ptItemNote = Convert.ToString(drData["ItemNote"]);
                EVar.pbIntangibleItem = Convert.ToBoolean(drData["IntangibleItem"]);
                EVar.pbDisconItem = Convert.ToBoolean(drData["DisconItem"]);
                // This is a direct cast, so a DBNull photo throws InvalidCastException here,
                // before DATA_READ is set; an item inserted in the BARCODE shape has no photo in
                // its statement.
                EVar.pgItemPhoto = (byte[])drData["ItemPhoto"];
                CalvaFen.NVar.DATA_READ = true;
            }
        }

        // Enhancement V5.1 : Check all Material Product discontinued (Factory is not set discontin.)
        public static bool 查全部材料產品已中止(int iItemID) {
            // 查全部材料產品已中止 returns true when vItem_Material_Product has no row for this item whose
            // Material or Product is still active (DisconMaterial=0 or DisconProduct=0). An item
            // with no rows at all also returns true.
            EVar.selQuery = " ItemID FROM vItem_Material_Product WHERE (DisconMaterial=0 OR DisconProduct=0) AND ItemID =" + iItemID.ToString();
            return !CalvaFen.NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check all Item discontinued"));
        }

        // Version 2.8 : V5.1 : Correct to adjust typical Procedures
        public static void 增材料(int iItemID, int ORGANIZATION_ID, int iLeadTime, string tMaterialNote, bool bDisconMaterial, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // 增材料 adds a Material that ties an item to the organization given by the caller, and
            // refuses a second Material for the same item and organization. On a duplicate,
            // MSG_EXIST or OPTION make the call a success, with EXIST set and EVar.piMaterialID
            // holding the existing ID; otherwise a message is shown.
            EVar.sPopTitle = ESystem.譯句子("Add Material");
            EVar.piMaterialID = -1;
            CalvaFen.NVar.EXIST = false;
            CalvaFen.NVar.SUCCESS = false;

            // Only the item ID is validated; ORGANIZATION_ID and iLeadTime are written as given,
            // zero or negative included.
            if (iItemID > 0) {
                // V5.1 : Can insert 1@Organization to multi-Material(s)
                EVar.piMaterialID = EShare.取證(EEnum.Table.MATERIAL, "", "", iItemID, ORGANIZATION_ID);

                if (EVar.piMaterialID < 0) {
                    EVar.piMaterialID = EShare.取下證(EEnum.Table.MATERIAL);

                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    selQuery.Append("INSERT INTO Material (MaterialID, ItemID, OrganizationID, LeadTime, MaterialNote, DisconMaterial) VALUES ");
                    selQuery.Append("('" + EVar.piMaterialID.ToString() + "', ");
                    selQuery.Append("'" + iItemID.ToString() + "', ");
                    selQuery.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    selQuery.Append("'" + iLeadTime.ToString() + "', ");
                    // tMaterialNote must be non-null, since Replace is called on it.
                    selQuery.Append(CalvaFen.NVar.SQL_N + tMaterialNote.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bDisconMaterial) + "')");
                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                } else {
                    if (ePopMessage == CalvaFen.NEnum.POP.MSG_EXIST || ePopMessage == CalvaFen.NEnum.POP.OPTION) {
                        CalvaFen.NVar.EXIST = true;
                        CalvaFen.NVar.SUCCESS = true;
                    } else {
                        MessageBox.Show("ItemID existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            } else {
                MessageBox.Show("ItemID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改材料 rewrites every column of one Material, so it can move the Material to another item
        /// or organization. It requires both IDs to be positive, the row to exist, and 查存在 to find
        /// no clash for the new item and organization pair.
        /// </summary>
        public static void 改材料(int iMaterialID, int iItemID, int ORGANIZATION_ID, int iLeadTime, string tMaterialNote, bool bDisconMaterial,
            CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Material");
            CalvaFen.NVar.SUCCESS = false;

            if (iMaterialID > 0 && iItemID > 0) {
                if (EShare.查存在(EEnum.Table.MATERIAL, iMaterialID)) {
                    if (!EShare.查存在(EEnum.Table.MATERIAL, iMaterialID, "", "", iItemID, ORGANIZATION_ID)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        selQuery.Append("UPDATE Material SET ");
                        selQuery.Append("ItemID='" + iItemID.ToString() + "', ");
                        selQuery.Append("OrganizationID='" + ORGANIZATION_ID.ToString() + "', ");
                        selQuery.Append("LeadTime='" + iLeadTime.ToString() + "', ");
                        selQuery.Append("MaterialNote= " + CalvaFen.NVar.SQL_N + tMaterialNote.Replace("'", "''").Trim() + "', ");
                        selQuery.Append("DisconMaterial='" + CalvaFen.NConvert.翻是否為一零(bDisconMaterial) + "' ");
                        selQuery.Append("WHERE MaterialID=" + iMaterialID.ToString());
                        CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Material") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("MaterialID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("MaterialID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪材料 uses the common delete guard: 0 is refused, referenced rows are kept, and anything
        /// else is deleted by key.
        /// </summary>
        public static void 刪材料(int iMaterialID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Material");
            CalvaFen.NVar.SUCCESS = false;

            if (iMaterialID != 0) {
                if (!EShare.查已使用(EEnum.Table.MATERIAL, iMaterialID)) {
                    EVar.selQuery = "DELETE FROM Material WHERE MaterialID=" + iMaterialID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Material") + " is used in other table. Delete is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("MaterialID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 取材料產品證 finds, in vItem_Material_Product, the ProductID paired with this material whose
        /// product belongs to the given organization. With several matches and no ORDER BY, 取算整數
        /// decides which value comes back.
        /// </summary>
        public static int 取材料產品證(int iMaterialID, int ORGANIZATION_ID) {
            EVar.selQuery = "SELECT ProductID FROM vItem_Material_Product WHERE MaterialID=" + iMaterialID.ToString() + " AND ProductOrgID=" + ORGANIZATION_ID.ToString();
            return CalvaFen.NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Get Material's Product ID"));
        }

        /// <summary>
        /// 選材料 lists one organization's active Materials (DisconMaterial =0) with item name and
        /// number, lead time and note.
        /// </summary>
        public static DataSet 選材料(int ORGANIZATION_ID) {
            EVar.selQuery = "SELECT MaterialID, ItemID, ItemNameNo, LeadTime, MaterialNote FROM vMaterial_Item WHERE MaterialID >0 AND DisconMaterial =0 AND OrganizationID =" + ORGANIZATION_ID.ToString();
            return CalvaFen.NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Material"));
        }

        /// <summary>
        /// Version 2.9 : Bug Remove
        /// </summary>
        public static bool 查材料是產品成分_Progress(int iMaterialID) {
            // 查材料是產品成分_Progress returns true when the material appears in PRODUCT_CONTENT under
            // MATERIAL_ID. Otherwise it asks EShare.取證_依證 for a product ID tied to the material
            // and returns true when that product appears in PRODUCT_CONTENT under PRODUCT_ID. A
            // product ID of 0 or less ends in false.
            if (EShare.查存在(EEnum.Table.PRODUCT_CONTENT, 0, "", "", iMaterialID, 0, 0, 0, default, EEnum.Exist.MATERIAL_ID)) {
                return true;
            } else {
                int iProductID = EShare.取證_依證(EEnum.Table.PRODUCT_CONTENT, iMaterialID, 0, EEnum.GetInteger.PRODUCT_ID);
                if (iProductID > 0) {
                    if (EShare.查存在(EEnum.Table.PRODUCT_CONTENT, 0, "", "", iProductID, 0, 0, 0, default, EEnum.Exist.PRODUCT_ID)) {
                        return true;
                    } else {
                        return false;
                    }
                } else {
                    return false;
                }
            }
        }

        // Version 5.1 : New Column 'LeadTime'
        public static void 增產品(int iItemID, int ORGANIZATION_ID, int iProduceTime, string tProductNote, bool bDisconProduct, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // 增產品 mirrors 增材料 for Product: one Product per item and organization pair,
            // iProduceTime stored in ProduceTime, and the same EXIST handling for a duplicate.
            EVar.sPopTitle = ESystem.譯句子("Add Product");
            EVar.piProductID = -1;
            CalvaFen.NVar.EXIST = false;
            CalvaFen.NVar.SUCCESS = false;

            if (iItemID > 0) {
                // V5.1 : Can insert 1@Organization to multi-Product(s)
                EVar.piProductID = EShare.取證(EEnum.Table.PRODUCT, "", "", iItemID, ORGANIZATION_ID);

                if (EVar.piProductID < 0) {
                    EVar.piProductID = EShare.取下證(EEnum.Table.PRODUCT);

                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    selQuery.Append("INSERT INTO Product (ProductID, ItemID, OrganizationID, ProduceTime, ProductNote, DisconProduct) VALUES ");
                    selQuery.Append("('" + EVar.piProductID.ToString() + "', ");
                    selQuery.Append("'" + iItemID.ToString() + "', ");
                    selQuery.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    selQuery.Append("'" + iProduceTime.ToString() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + tProductNote.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bDisconProduct) + "')");
                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                } else {
                    if (ePopMessage == CalvaFen.NEnum.POP.MSG_EXIST || ePopMessage == CalvaFen.NEnum.POP.OPTION) {
                        CalvaFen.NVar.EXIST = true;
                        CalvaFen.NVar.SUCCESS = true;
                    } else {
                        MessageBox.Show("ItemID existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            } else {
                MessageBox.Show("ItemID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改產品 mirrors 改材料 for Product, rewriting the item, organization, production time, note and
        /// flag after the same three checks.
        /// </summary>
        public static void 改產品(int iProductID, int iItemID, int ORGANIZATION_ID, int iProduceTime, string tProductNote, bool bDisconProduct,
            CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Product");
            CalvaFen.NVar.SUCCESS = false;

            if (iProductID > 0 && iItemID > 0) {
                if (EShare.查存在(EEnum.Table.PRODUCT, iProductID)) {
                    if (!EShare.查存在(EEnum.Table.PRODUCT, iProductID, "", "", iItemID, ORGANIZATION_ID)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        selQuery.Append("UPDATE Product SET ");
                        selQuery.Append("ItemID='" + iItemID.ToString() + "', ");
                        selQuery.Append("OrganizationID='" + ORGANIZATION_ID.ToString() + "', ");
                        selQuery.Append("ProduceTime='" + iProduceTime.ToString() + "', ");
                        selQuery.Append("ProductNote= " + CalvaFen.NVar.SQL_N + tProductNote.Replace("'", "''").Trim() + "', ");
                        selQuery.Append("DisconProduct='" + CalvaFen.NConvert.翻是否為一零(bDisconProduct) + "' ");
                        selQuery.Append("WHERE ProductID=" + iProductID.ToString());
                        CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Product") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("ProductID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("ProductID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪產品 uses the common delete guard: 0 is refused, referenced rows are kept, and anything
        /// else is deleted by key.
        /// </summary>
        public static void 刪產品(int iProductID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Product");
            CalvaFen.NVar.SUCCESS = false;

            if (iProductID != 0) {
                if (!EShare.查已使用(EEnum.Table.PRODUCT, iProductID)) {
                    EVar.selQuery = "DELETE FROM Product WHERE ProductID=" + iProductID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Product") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("ProductID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 取產品材料證 is the reverse of 取材料產品證: it returns the MaterialID paired with this product
        /// whose material belongs to the given organization.
        /// </summary>
        public static int 取產品材料證(int iProductID, int ORGANIZATION_ID) {
            EVar.selQuery = "SELECT MaterialID FROM vItem_Material_Product WHERE ProductID=" + iProductID.ToString() + " AND MaterialOrgID=" + ORGANIZATION_ID.ToString();
            return CalvaFen.NSQL.取算整數(EVar.selQuery, ESystem.譯句子("Get Product's Material ID"));
        }

        // Enhancement Version 3.0
        public static DataSet 選產品(int ORGANIZATION_ID) {
            // 選產品 lists one organization's active Products with item name and number, production
            // time and note.
            EVar.selQuery = "SELECT ProductID, ItemID, ItemNameNo, ProduceTime, ProductNote FROM vProduct_Item WHERE ProductID >0 AND DisconProduct =0 AND OrganizationID =" + ORGANIZATION_ID.ToString();
            return CalvaFen.NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Product"));
        }



        /// <summary>
        /// 增公司 inserts a Company when the name is not blank and 取證 finds no Company with the same
        /// name and branch. On a duplicate, MSG_EXIST or OPTION set EXIST but leave SUCCESS false,
        /// as in 增員工; otherwise the message names 'Name (Branch)'. EVar.piCompanyID ends as -1, the
        /// existing ID, or the new key.
        /// </summary>
        public static void 增公司(int iCommunicationID, int iFieldID, string sCompanyCode, string sCompanyName, string sCompanyBranch,
            string sRegistrationNo, string tCompanyNote, bool bDisconCompany, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Add Company");
            EVar.piCompanyID = -1;
            CalvaFen.NVar.EXIST = false;
            CalvaFen.NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sCompanyName)) {
                EVar.piCompanyID = EShare.取證(EEnum.Table.COMPANY, sCompanyName, sCompanyBranch);

                if (EVar.piCompanyID < 0) {
                    EVar.piCompanyID = EShare.取下證(EEnum.Table.COMPANY);

                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    // Nine columns and nine values in matching order; every string argument must
                    // be non-null for Replace.
                    selQuery.Append("INSERT INTO Company (CompanyID, CommunicationID, FieldID, CompanyCode, CompanyName, CompanyBranch, RegistrationNo, CompanyNote, DisconCompany) VALUES ");
                    selQuery.Append("('" + EVar.piCompanyID.ToString() + "', ");
                    selQuery.Append("'" + iCommunicationID.ToString() + "', ");
                    selQuery.Append("'" + iFieldID.ToString() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + sCompanyCode.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + sCompanyName.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + sCompanyBranch.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + sRegistrationNo.Replace("'", "''").Trim() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + tCompanyNote.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bDisconCompany) + "')");
                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                } else {
                    if (ePopMessage == CalvaFen.NEnum.POP.MSG_EXIST || ePopMessage == CalvaFen.NEnum.POP.OPTION) {
                        CalvaFen.NVar.EXIST = true;
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Company") + " '" + sCompanyName + " (" + sCompanyBranch + ")' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            } else {
                MessageBox.Show(ESystem.譯整段句子("Company Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改公司 updates one Company in three shapes. NORMAL writes all columns, ADDRESS all but
        /// CompanyNote and DisconCompany, and BARCODE only CommunicationID, code, name and branch,
        /// leaving FieldID and RegistrationNo as stored. The clash test uses name and branch, like
        /// the insert, and any other eUpdateField leaves the statement empty when it is written.
        /// </summary>
        public static void 改公司(CalvaFen.NEnum.COLUMN eUpdateField, int iCompanyID, int iCommunicationID, int iFieldID,
            string sCompanyCode, string sCompanyName, string sCompanyBranch, string sRegistrationNo, string tCompanyNote = "", bool bDisconCompany = false,
            CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Company");
            CalvaFen.NVar.SUCCESS = false;

            if (iCompanyID > 0 && !string.IsNullOrWhiteSpace(sCompanyName)) {
                if (EShare.查存在(EEnum.Table.COMPANY, iCompanyID)) {
                    // The ID goes in with the name and branch, and the update runs only when this
                    // lookup returns false.
                    if (!EShare.查存在(EEnum.Table.COMPANY, iCompanyID, sCompanyName, sCompanyBranch)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        switch (eUpdateField)     //// Enum CalvaFen.NEnum.COLUMN
                        {
                            case CalvaFen.NEnum.COLUMN.NORMAL:
                                selQuery.Append("UPDATE Company SET ");
                                selQuery.Append("CommunicationID='" + iCommunicationID.ToString() + "', ");
                                selQuery.Append("FieldID='" + iFieldID.ToString() + "', ");
                                selQuery.Append("CompanyCode= " + CalvaFen.NVar.SQL_N + sCompanyCode.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("CompanyName= " + CalvaFen.NVar.SQL_N + sCompanyName.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("CompanyBranch= " + CalvaFen.NVar.SQL_N + sCompanyBranch.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("RegistrationNo= " + CalvaFen.NVar.SQL_N + sRegistrationNo.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("CompanyNote= " + CalvaFen.NVar.SQL_N + tCompanyNote.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("DisconCompany='" + CalvaFen.NConvert.翻是否為一零(bDisconCompany) + "' ");
                                selQuery.Append("WHERE CompanyID=" + iCompanyID.ToString());
                                break;
                            case CalvaFen.NEnum.COLUMN.ADDRESS:
                                selQuery.Append("UPDATE Company SET ");
                                selQuery.Append("CommunicationID='" + iCommunicationID.ToString() + "', ");
                                selQuery.Append("FieldID='" + iFieldID.ToString() + "', ");
                                selQuery.Append("CompanyCode= " + CalvaFen.NVar.SQL_N + sCompanyCode.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("CompanyName= " + CalvaFen.NVar.SQL_N + sCompanyName.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("CompanyBranch= " + CalvaFen.NVar.SQL_N + sCompanyBranch.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("RegistrationNo= " + CalvaFen.NVar.SQL_N + sRegistrationNo.Replace("'", "''").Trim() + "' ");
                                selQuery.Append("WHERE CompanyID=" + iCompanyID.ToString());
                                break;
                            case CalvaFen.NEnum.COLUMN.BARCODE:
                                selQuery.Append("UPDATE Company SET ");
                                selQuery.Append("CommunicationID='" + iCommunicationID.ToString() + "', ");
                                selQuery.Append("CompanyCode= " + CalvaFen.NVar.SQL_N + sCompanyCode.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("CompanyName= " + CalvaFen.NVar.SQL_N + sCompanyName.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("CompanyBranch= " + CalvaFen.NVar.SQL_N + sCompanyBranch.Replace("'", "''").Trim() + "' ");
                                selQuery.Append("WHERE CompanyID=" + iCompanyID.ToString());
                                break;
                        }
                        CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Company") + " '" + sCompanyName + " (" + sCompanyBranch + ")' existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("CompanyID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show(ESystem.譯整段句子("Company Name") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪公司 uses the common delete guard: 0 is refused, referenced rows are kept, and anything
        /// else is deleted by key.
        /// </summary>
        public static void 刪公司(int iCompanyID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Company");
            CalvaFen.NVar.SUCCESS = false;

            if (iCompanyID != 0) {
                if (!EShare.查已使用(EEnum.Table.COMPANY, iCompanyID)) {
                    EVar.selQuery = "DELETE FROM Company WHERE CompanyID=" + iCompanyID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Company") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("CompanyID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 選公司電郵 returns distinct CompanyID and Email pairs from vCompany_Communication, filtered
        /// by field, country, organization, name-and-branch text and the discontinued flag. Field
        /// and country treat 0 as 'any'; organization treats any negative value as 'any'.
        /// </summary>
        public static DataSet 選公司電郵(int iFieldID, int iCountryID, int ORGANIZATION_ID, string sCompanyNameBranch, bool bDisconCompany, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // Filter is avail. for "Company_Email_Where()" was figure in Delphi
            string sFilter_Field = null;
            string sFilter_Country = null;
            string sFilter_Organization = null;
            string sFilter_Name = null;
            string sFilter_Company = null;

            if (iFieldID == 0) {        // Not Fixed
                sFilter_Field = "";
            } else {
                sFilter_Field = " AND FieldID=" + iFieldID.ToString();
            }

            if (iCountryID == 0) {        // Not Fixed
                sFilter_Country = "";
            } else {
                sFilter_Country = " AND CountryID=" + iCountryID.ToString();
            }

            if (ORGANIZATION_ID < 0) {
                sFilter_Organization = "";
            } else {
                // A non-negative ID keeps companies tied to it as bank, supplier, customer or
                // organization, and also companies with none of these four links, the same rule
                // 選人物電郵 applies to persons.
                sFilter_Organization = " AND (BankOrgID = " + ORGANIZATION_ID.ToString() + " OR SupplierOrgID = " + ORGANIZATION_ID.ToString() +
                    " OR CustomerOrgID = " + ORGANIZATION_ID.ToString() + " OR OrganizationOrgID = " + ORGANIZATION_ID.ToString() +
                    " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND OrganizationOrgID IS NULL)) ";
            }

            if (string.IsNullOrWhiteSpace(sCompanyNameBranch)) {
                sFilter_Name = "";
            } else {
                // CompanyNameBranch is a contains match with % on both sides, and only quotes are
                // escaped.
                sFilter_Name = " AND CompanyNameBranch LIKE " + CalvaFen.NVar.SQL_N + "%" + sCompanyNameBranch.Replace("'", "''") + "%' ";
            }

            if (bDisconCompany) {
                sFilter_Company = " AND DisconCompany=1 ";
            } else {
                sFilter_Company = " AND DisconCompany=0 ";
            }

            // Version 2.8, Company might have no Email and one Email may be shared by multiple Companies, so it must be joined with CompanyID.
            EVar.selQuery = "SELECT DISTINCT CompanyID, Email FROM vCompany_Communication WHERE CompanyID >0 " + sFilter_Field + sFilter_Country + sFilter_Organization + sFilter_Name + sFilter_Company;
            return CalvaFen.NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Company's Email"));
        }

        /// <summary>
        /// 讀公司 reads one Company from vCompany_Communication, MailAddress included, into EVar. The
        /// discontinued flag defaults to true, so a failed read presents the company as
        /// discontinued.
        /// </summary>
        public static void 讀公司(int iCompanyID) {
            EVar.piCommunicationID = 0;
            EVar.piFieldID = 0;
            EVar.psRegistrationNo = "";
            EVar.psCompanyCode = "";
            EVar.psCompanyName = "";
            EVar.psCompanyBranch = "";
            EVar.ptCompanyNote = "";
            EVar.ptMailAddress = "";
            EVar.pbDisconCompany = true;

            CalvaFen.NVar.DATA_READ = false;
            EVar.selQuery = "SELECT CommunicationID, FieldID, RegistrationNo, CompanyCode, CompanyName, CompanyBranch, CompanyNote, MailAddress, DisconCompany " +
                "FROM vCompany_Communication WHERE CompanyID= " + iCompanyID.ToString();
            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Company"));
            if (CalvaFen.NVar.SUCCESS) {
                EVar.piCommunicationID = Convert.ToInt32(drData["CommunicationID"]);
                EVar.piFieldID = Convert.ToInt32(drData["FieldID"]);
                EVar.psRegistrationNo = Convert.ToString(drData["RegistrationNo"]);
                EVar.psCompanyCode = Convert.ToString(drData["CompanyCode"]);
                EVar.psCompanyName = Convert.ToString(drData["CompanyName"]);
                EVar.psCompanyBranch = Convert.ToString(drData["CompanyBranch"]);
                EVar.ptCompanyNote = Convert.ToString(drData["CompanyNote"]);
                EVar.ptMailAddress = Convert.ToString(drData["MailAddress"]);
                EVar.pbDisconCompany = Convert.ToBoolean(drData["DisconCompany"]);
                CalvaFen.NVar.DATA_READ = true;
            }
        }

        // Enhancement V5.1 : Check all Bank Supplier Customer Organization discontinued
        public static bool 查全部銀行供應商客組織戶已中止(int iCompanyID) {
            // 查全部銀行供應商客組織戶已中止 returns true when none of the company's bank, supplier, customer or
            // organization rows in the view is still active. A company with no such rows also
            // returns true.
            EVar.selQuery = " CompanyID FROM vCompany_Bank_Supplier_Customer_Organization WHERE (DisconBank=0 OR DisconSupplier=0 OR DisconCustomer=0 OR DisconOrganization=0) AND CompanyID =" + iCompanyID.ToString();
            return !CalvaFen.NSQL.查有無(EVar.selQuery, ESystem.譯句子("Check all Company discontinued"));
        }

        //#########################################################
        //####################ADD TO Bank ########################
        //#########################################################
        public static void 增銀行(int iCompanyID, string tBankNote, bool bDisconBank, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // 增銀行 registers a Company as a Bank of the current CalvaFen.NVar.ORGANIZATION_ID, at
            // most one per company and organization. There is no EXIST path: a duplicate always
            // shows a message and leaves EVar.piBankID holding the existing ID.
            EVar.sPopTitle = ESystem.譯句子("Add Bank");
            EVar.piBankID = -1;
            CalvaFen.NVar.SUCCESS = false;

            if (iCompanyID > 0) {
                EVar.piBankID = EShare.取證(EEnum.Table.BANK, "", "", iCompanyID, CalvaFen.NVar.ORGANIZATION_ID);

                if (EVar.piBankID < 0) {
                    EVar.piBankID = EShare.取下證(EEnum.Table.BANK);

                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    selQuery.Append("INSERT INTO Bank (BankID, CompanyID, OrganizationID, BankNote, DisconBank) VALUES ");
                    selQuery.Append("('" + EVar.piBankID.ToString() + "', ");
                    selQuery.Append("'" + iCompanyID.ToString() + "', ");
                    selQuery.Append("'" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + tBankNote.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bDisconBank) + "')");
                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Company") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("CompanyID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改銀行 always writes the current ORGANIZATION_ID, so saving a Bank from another
        /// organization's session moves it there. NORMAL writes company, organization, note and
        /// flag; ADDRESS writes the same without BankNote. Both IDs must be positive, the row must
        /// exist, and there must be no clash for the company and organization pair.
        /// </summary>
        public static void 改銀行(CalvaFen.NEnum.COLUMN eUpdateField, int iBankID, int iCompanyID, string tBankNote = "", bool bDisconBank = false,
            CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Bank");
            CalvaFen.NVar.SUCCESS = false;

            if (iBankID > 0 && iCompanyID > 0) {
                if (EShare.查存在(EEnum.Table.BANK, iBankID)) {
                    if (!EShare.查存在(EEnum.Table.BANK, iBankID, "", "", iCompanyID, CalvaFen.NVar.ORGANIZATION_ID)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        switch (eUpdateField)     //// Enum CalvaFen.NEnum.COLUMN
                        {
                            case CalvaFen.NEnum.COLUMN.NORMAL:
                                selQuery.Append("UPDATE Bank SET ");
                                selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                selQuery.Append("BankNote= " + CalvaFen.NVar.SQL_N + tBankNote.Replace("'", "''").Trim() + "', ");
                                selQuery.Append("DisconBank='" + CalvaFen.NConvert.翻是否為一零(bDisconBank) + "' ");
                                selQuery.Append("WHERE BankID=" + iBankID.ToString());
                                break;
                            case CalvaFen.NEnum.COLUMN.ADDRESS:
                                selQuery.Append("UPDATE Bank SET ");
                                selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                selQuery.Append("DisconBank='" + CalvaFen.NConvert.翻是否為一零(bDisconBank) + "' ");
                                selQuery.Append("WHERE BankID=" + iBankID.ToString());
                                break;
                        }
                        CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Bank") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("BankID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("BankID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪銀行 uses the common delete guard: 0 is refused, referenced rows are kept, and anything
        /// else is deleted by key.
        /// </summary>
        public static void 刪銀行(int iBankID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Bank");
            CalvaFen.NVar.SUCCESS = false;

            if (iBankID != 0) {
                if (!EShare.查已使用(EEnum.Table.BANK, iBankID)) {
                    EVar.selQuery = "DELETE FROM Bank WHERE BankID=" + iBankID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Bank") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("BankID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// dgv[Bank] Send Email
        /// Version 2.8
        /// </summary>
        /// <param name="ORGANIZATION_ID">-1 mean all Organization, 0 Not Fixed</param>
        /// <param name="sCompanyNameBranch">'' mean Not Set</param>
        public static DataSet 選銀行電郵(int iFieldID, int iCountryID, int ORGANIZATION_ID, string sCompanyNameBranch, bool bDisconBank, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // Filter is avail. for "Bank_Email_Where()" was figure in Delphi
            string sFilter_Field = null;
            // 選銀行電郵 returns distinct CompanyID and Email pairs from vBank_Communication. Unlike
            // 選公司電郵, its organization filter is an exact OrganizationID match, so unlinked rows
            // are not added.
            string sFilter_Country = null;
            string sFilter_Organization = null;
            string sFilter_Name = null;
            string sFilter_Bank = null;

            if (iFieldID == 0) {        // Not Fixed
                sFilter_Field = "";
            } else {
                sFilter_Field = " AND FieldID=" + iFieldID.ToString();
            }

            if (iCountryID == 0) {        // Not Fixed
                sFilter_Country = "";
            } else {
                sFilter_Country = " AND CountryID=" + iCountryID.ToString();
            }

            if (ORGANIZATION_ID < 0) {
                sFilter_Organization = "";
            } else {
                sFilter_Organization = " AND OrganizationID=" + ORGANIZATION_ID.ToString();
            }

            if (string.IsNullOrWhiteSpace(sCompanyNameBranch)) {
                sFilter_Name = "";
            } else {
                sFilter_Name = " AND CompanyNameBranch LIKE " + CalvaFen.NVar.SQL_N + "%" + sCompanyNameBranch.Replace("'", "''") + "%' ";
            }

            if (bDisconBank) {
                sFilter_Bank = " AND DisconBank=1 ";
            } else {
                sFilter_Bank = " AND DisconBank=0 ";
            }

            EVar.selQuery = "SELECT DISTINCT CompanyID, Email FROM vBank_Communication WHERE BankID >0 " + sFilter_Field + sFilter_Country + sFilter_Organization + sFilter_Name + sFilter_Bank;
            return CalvaFen.NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Bank Email"));
        }

        /// <summary>
        /// 讀銀行 copies the bank's company data from vBank_Communication into the same EVar fields
        /// that 讀公司 fills, so reading a bank replaces a company read earlier. OrganizationID
        /// defaults to -1, and the bank's discontinued flag is neither reset nor read.
        /// </summary>
        public static void 讀銀行(int iBankID) {
            EVar.piFieldID = 0;
            EVar.piCompanyID = 0;
            EVar.piCommunicationID = 0;
            EVar.psCompanyCode = "";
            EVar.psCompanyName = "";
            EVar.psCompanyBranch = "";
            EVar.psRegistrationNo = "";
            EVar.ptBankNote = "";
            EVar.ptMailAddress = "";
            EVar.piOrganizationID = -1;

            CalvaFen.NVar.DATA_READ = false;
            EVar.selQuery = "SELECT FieldID, CompanyID, CommunicationID, CompanyCode, CompanyName, CompanyBranch, RegistrationNo, BankNote, MailAddress, OrganizationID " +
                "FROM vBank_Communication WHERE BankID= " + iBankID.ToString();
            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Bank"));
            if (CalvaFen.NVar.SUCCESS) {
                EVar.piFieldID = Convert.ToInt32(drData["FieldID"]);
                EVar.piCompanyID = Convert.ToInt32(drData["CompanyID"]);
                EVar.piCommunicationID = Convert.ToInt32(drData["CommunicationID"]);
                EVar.psCompanyCode = Convert.ToString(drData["CompanyCode"]);
                EVar.psCompanyName = Convert.ToString(drData["CompanyName"]);
                EVar.psCompanyBranch = Convert.ToString(drData["CompanyBranch"]);
                EVar.psRegistrationNo = Convert.ToString(drData["RegistrationNo"]);
                EVar.ptBankNote = Convert.ToString(drData["BankNote"]);
                EVar.ptMailAddress = Convert.ToString(drData["MailAddress"]);
                EVar.piOrganizationID = Convert.ToInt32(drData["OrganizationID"]);
                CalvaFen.NVar.DATA_READ = true;
            }
        }

        //#########################################################
        //####################ADD TO Supplier ########################
        //#########################################################
        public static void 增供應商(int iCompanyID, int iCurrencyID, int iPaymentID, string tSupplierNote, bool bDisconSupplier, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // 增供應商 mirrors 增銀行 for Supplier, one per company and current organization, and also
            // stores CurrencyID and PaymentID as given.
            EVar.sPopTitle = ESystem.譯句子("Add Supplier");
            EVar.piSupplierID = -1;
            CalvaFen.NVar.SUCCESS = false;

            if (iCompanyID > 0) {
                EVar.piSupplierID = EShare.取證(EEnum.Table.SUPPLIER, "", "", iCompanyID, CalvaFen.NVar.ORGANIZATION_ID);

                if (EVar.piSupplierID < 0) {
                    EVar.piSupplierID = EShare.取下證(EEnum.Table.SUPPLIER);

                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    selQuery.Append("INSERT INTO Supplier (SupplierID, CompanyID, CurrencyID, OrganizationID, PaymentID, SupplierNote, DisconSupplier) VALUES ");
                    selQuery.Append("('" + EVar.piSupplierID.ToString() + "', ");
                    selQuery.Append("'" + iCompanyID.ToString() + "', ");
                    selQuery.Append("'" + iCurrencyID.ToString() + "', ");
                    selQuery.Append("'" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                    selQuery.Append("'" + iPaymentID.ToString() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + tSupplierNote.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bDisconSupplier) + "')");
                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Company") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("CompanyID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改供應商 updates a Supplier under the current ORGANIZATION_ID. CurrencyID is written only
        /// when EShare.查已開始 with Started.QUOTE returns true; otherwise the stored currency stays
        /// and iCurrencyID is ignored. NORMAL also writes payment and note, while ADDRESS writes
        /// company, organization and flag, plus currency under the same condition.
        /// </summary>
        public static void 改供應商(CalvaFen.NEnum.COLUMN eUpdateField, int iSupplierID, int iCompanyID, int iCurrencyID, int iPaymentID = 0, string tSupplierNote = "", bool bDisconSupplier = false,
            CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Supplier");
            CalvaFen.NVar.SUCCESS = false;

            if (iSupplierID > 0 && iCompanyID > 0) {
                if (EShare.查存在(EEnum.Table.SUPPLIER, iSupplierID)) {
                    if (!EShare.查存在(EEnum.Table.SUPPLIER, iSupplierID, "", "", iCompanyID, CalvaFen.NVar.ORGANIZATION_ID)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        switch (eUpdateField)     //// Enum CalvaFen.NEnum.COLUMN
                        {
                            case CalvaFen.NEnum.COLUMN.NORMAL:
                                // Example: if this returns false for a supplier, a call with a new
                                // iCurrencyID still leaves the old currency in place while payment
                                // and note change.
                                if (EShare.查已開始(EEnum.Table.SUPPLIER, iSupplierID, EEnum.Started.QUOTE)) {
                                    selQuery.Append("UPDATE Supplier SET ");
                                    selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                    selQuery.Append("CurrencyID='" + iCurrencyID.ToString() + "', ");
                                    selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                    selQuery.Append("PaymentID='" + iPaymentID.ToString() + "', ");
                                    selQuery.Append("SupplierNote= " + CalvaFen.NVar.SQL_N + tSupplierNote.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append("DisconSupplier='" + CalvaFen.NConvert.翻是否為一零(bDisconSupplier) + "' ");
                                    selQuery.Append("WHERE SupplierID=" + iSupplierID.ToString());
                                } else {
                                    selQuery.Append("UPDATE Supplier SET ");
                                    selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                    selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                    selQuery.Append("PaymentID='" + iPaymentID.ToString() + "', ");
                                    selQuery.Append("SupplierNote= " + CalvaFen.NVar.SQL_N + tSupplierNote.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append("DisconSupplier='" + CalvaFen.NConvert.翻是否為一零(bDisconSupplier) + "' ");
                                    selQuery.Append("WHERE SupplierID=" + iSupplierID.ToString());
                                }
                                break;
                            case CalvaFen.NEnum.COLUMN.ADDRESS:
                                if (EShare.查已開始(EEnum.Table.SUPPLIER, iSupplierID, EEnum.Started.QUOTE)) {
                                    selQuery.Append("UPDATE Supplier SET ");
                                    selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                    selQuery.Append("CurrencyID='" + iCurrencyID.ToString() + "', ");
                                    selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                    selQuery.Append("DisconSupplier='" + CalvaFen.NConvert.翻是否為一零(bDisconSupplier) + "' ");
                                    selQuery.Append("WHERE SupplierID=" + iSupplierID.ToString());
                                } else {
                                    selQuery.Append("UPDATE Supplier SET ");
                                    selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                    selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                    selQuery.Append("DisconSupplier='" + CalvaFen.NConvert.翻是否為一零(bDisconSupplier) + "' ");
                                    selQuery.Append("WHERE SupplierID=" + iSupplierID.ToString());
                                }
                                break;
                        }
                        // Any eUpdateField other than NORMAL or ADDRESS leaves the statement empty
                        // when it reaches the writer.
                        CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Supplier") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("SupplierID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("SupplierID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪供應商 uses the common delete guard: 0 is refused, referenced rows are kept, and anything
        /// else is deleted by key.
        /// </summary>
        public static void 刪供應商(int iSupplierID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Supplier");
            CalvaFen.NVar.SUCCESS = false;

            if (iSupplierID != 0) {
                if (!EShare.查已使用(EEnum.Table.SUPPLIER, iSupplierID)) {
                    EVar.selQuery = "DELETE FROM Supplier WHERE SupplierID=" + iSupplierID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Supplier") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("SupplierID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// dgv[Supplier] Send Email
        /// Version 2.8
        /// </summary>
        /// <param name="ORGANIZATION_ID">-1 mean all Organization, 0 Not Fixed</param>
        /// <param name="sCompanyNameBranch">'' mean Not Set</param>
        public static DataSet 選供應商電郵(int iFieldID, int iCountryID, int ORGANIZATION_ID, string sCompanyNameBranch, bool bDisconSupplier, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // Filter is avail. for "Customer_Email_Where()" was figure in Delphi
            string sFilter_Field = null;
            // 選供應商電郵 has the same filters as 選銀行電郵, applied to vSupplier_Communication and the
            // DisconSupplier flag.
            string sFilter_Country = null;
            string sFilter_Organization = null;
            string sFilter_Name = null;
            string sFilter_Supplier = null;

            if (iFieldID == 0) {        // Not Fixed
                sFilter_Field = "";
            } else {
                sFilter_Field = " AND FieldID=" + iFieldID.ToString();
            }

            if (iCountryID == 0) {        // Not Fixed
                sFilter_Country = "";
            } else {
                sFilter_Country = " AND CountryID=" + iCountryID.ToString();
            }

            if (ORGANIZATION_ID < 0) {
                sFilter_Organization = "";
            } else {
                sFilter_Organization = " AND OrganizationID=" + ORGANIZATION_ID.ToString();
            }

            if (string.IsNullOrWhiteSpace(sCompanyNameBranch)) {
                sFilter_Name = "";
            } else {
                sFilter_Name = " AND CompanyNameBranch LIKE " + CalvaFen.NVar.SQL_N + "%" + sCompanyNameBranch.Replace("'", "''") + "%' ";
            }

            if (bDisconSupplier) {
                sFilter_Supplier = " AND DisconSupplier=1 ";
            } else {
                sFilter_Supplier = " AND DisconSupplier=0 ";
            }

            EVar.selQuery = "SELECT DISTINCT CompanyID, Email FROM vSupplier_Communication WHERE SupplierID >0 " + sFilter_Field + sFilter_Country + sFilter_Organization + sFilter_Name + sFilter_Supplier;
            return CalvaFen.NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Supplier Email"));
        }

        /// <summary>
        /// Version 3.4.5 Currency Pattern Term
        /// </summary>
        public static void 讀供應商(int iSupplierID) {
            // 讀供應商 reads supplier and company data from vSupplier_Communication into the shared
            // EVar company fields, overwriting any earlier 讀公司 or 讀銀行 result. CurrencyID,
            // PaymentID and OrganizationID default to -1, so a failed read leaves -1 there rather
            // than 0.
            EVar.piFieldID = 0;
            EVar.piCurrencyID = -1;
            EVar.piCompanyID = 0;
            EVar.piCommunicationID = 0;
            EVar.piPaymentID = -1;
            EVar.psCompanyCode = "";
            EVar.psCompanyName = "";
            EVar.psCompanyBranch = "";
            EVar.ptSupplierNote = "";
            EVar.ptMailAddress = "";
            EVar.piOrganizationID = -1;

            CalvaFen.NVar.DATA_READ = false;
            EVar.selQuery = "SELECT FieldID, CurrencyID, CompanyID, CommunicationID, PaymentID, CompanyCode, CompanyName, CompanyBranch, SupplierNote, MailAddress, OrganizationID " +
                "FROM vSupplier_Communication WHERE SupplierID= " + iSupplierID.ToString();
            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Read Supplier"));
            if (CalvaFen.NVar.SUCCESS) {
                EVar.piFieldID = Convert.ToInt32(drData["FieldID"]);
                EVar.piCurrencyID = Convert.ToInt32(drData["CurrencyID"]);
                EVar.piCompanyID = Convert.ToInt32(drData["CompanyID"]);
                EVar.piCommunicationID = Convert.ToInt32(drData["CommunicationID"]);
                EVar.piPaymentID = Convert.ToInt32(drData["PaymentID"]);
                EVar.psCompanyCode = Convert.ToString(drData["CompanyCode"]);
                EVar.psCompanyName = Convert.ToString(drData["CompanyName"]);
                EVar.psCompanyBranch = Convert.ToString(drData["CompanyBranch"]);
                EVar.ptSupplierNote = Convert.ToString(drData["SupplierNote"]);
                EVar.ptMailAddress = Convert.ToString(drData["MailAddress"]);
                EVar.piOrganizationID = Convert.ToInt32(drData["OrganizationID"]);
                CalvaFen.NVar.DATA_READ = true;
            }
        }

        //#########################################################
        //####################ADD TO Customer ########################
        //#########################################################
        public static void 增客戶(int iCompanyID, int iCurrencyID, int iPaymentID, string tCustomerNote, bool bDisconCustomer, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // 增客戶 mirrors 增供應商 for Customer: one per company and current organization, with
            // currency and payment stored as given.
            EVar.sPopTitle = ESystem.譯句子("Add Customer");
            EVar.piCustomerID = -1;
            CalvaFen.NVar.SUCCESS = false;

            if (iCompanyID > 0) {
                EVar.piCustomerID = EShare.取證(EEnum.Table.CUSTOMER, "", "", iCompanyID, CalvaFen.NVar.ORGANIZATION_ID);

                if (EVar.piCustomerID < 0) {
                    EVar.piCustomerID = EShare.取下證(EEnum.Table.CUSTOMER);

                    System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                    selQuery.Append("INSERT INTO Customer (CustomerID, CompanyID, CurrencyID, OrganizationID, PaymentID, CustomerNote, DisconCustomer) VALUES ");
                    selQuery.Append("('" + EVar.piCustomerID.ToString() + "', ");
                    selQuery.Append("'" + iCompanyID.ToString() + "', ");
                    selQuery.Append("'" + iCurrencyID.ToString() + "', ");
                    selQuery.Append("'" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                    selQuery.Append("'" + iPaymentID.ToString() + "', ");
                    selQuery.Append(CalvaFen.NVar.SQL_N + tCustomerNote.Replace("'", "''").Trim() + "', ");
                    selQuery.Append("'" + CalvaFen.NConvert.翻是否為一零(bDisconCustomer) + "')");
                    CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Company") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("CompanyID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 改客戶 mirrors 改供應商, but takes the currency condition from EShare.查已開始 with Started.OFFER
        /// instead of QUOTE.
        /// </summary>
        public static void 改客戶(CalvaFen.NEnum.COLUMN eUpdateField, int iCustomerID, int iCompanyID, int iCurrencyID, int iPaymentID = 0, string tCustomerNote = "", bool bDisconCustomer = false,
            CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {

            EVar.sPopTitle = ESystem.譯句子("Correct Customer");
            CalvaFen.NVar.SUCCESS = false;

            if (iCustomerID > 0 && iCompanyID > 0) {
                if (EShare.查存在(EEnum.Table.CUSTOMER, iCustomerID)) {
                    if (!EShare.查存在(EEnum.Table.CUSTOMER, iCustomerID, "", "", iCompanyID, CalvaFen.NVar.ORGANIZATION_ID)) {
                        System.Text.StringBuilder selQuery = new System.Text.StringBuilder();
                        switch (eUpdateField)     //// Enum CalvaFen.NEnum.COLUMN
                        {
                            case CalvaFen.NEnum.COLUMN.NORMAL:
                                if (EShare.查已開始(EEnum.Table.CUSTOMER, iCustomerID, EEnum.Started.OFFER)) {
                                    selQuery.Append("UPDATE Customer SET ");
                                    selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                    selQuery.Append("CurrencyID='" + iCurrencyID.ToString() + "', ");
                                    selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                    selQuery.Append("PaymentID='" + iPaymentID.ToString() + "', ");
                                    selQuery.Append("CustomerNote= " + CalvaFen.NVar.SQL_N + tCustomerNote.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append("DisconCustomer='" + CalvaFen.NConvert.翻是否為一零(bDisconCustomer) + "' ");
                                    selQuery.Append("WHERE CustomerID=" + iCustomerID.ToString());
                                } else {
                                    selQuery.Append("UPDATE Customer SET ");
                                    selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                    selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                    selQuery.Append("PaymentID='" + iPaymentID.ToString() + "', ");
                                    selQuery.Append("CustomerNote= " + CalvaFen.NVar.SQL_N + tCustomerNote.Replace("'", "''").Trim() + "', ");
                                    selQuery.Append("DisconCustomer='" + CalvaFen.NConvert.翻是否為一零(bDisconCustomer) + "' ");
                                    selQuery.Append("WHERE CustomerID=" + iCustomerID.ToString());
                                }
                                break;
                            case CalvaFen.NEnum.COLUMN.ADDRESS:
                                if (EShare.查已開始(EEnum.Table.CUSTOMER, iCustomerID, EEnum.Started.OFFER)) {
                                    selQuery.Append("UPDATE Customer SET ");
                                    selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                    selQuery.Append("CurrencyID='" + iCurrencyID.ToString() + "', ");
                                    selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                    selQuery.Append("DisconCustomer='" + CalvaFen.NConvert.翻是否為一零(bDisconCustomer) + "' ");
                                    selQuery.Append("WHERE CustomerID=" + iCustomerID.ToString());
                                } else {
                                    selQuery.Append("UPDATE Customer SET ");
                                    selQuery.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                                    selQuery.Append("OrganizationID='" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + "', ");
                                    selQuery.Append("DisconCustomer='" + CalvaFen.NConvert.翻是否為一零(bDisconCustomer) + "' ");
                                    selQuery.Append("WHERE CustomerID=" + iCustomerID.ToString());
                                }
                                break;
                        }
                        CalvaFen.NSQL.寫(selQuery.ToString(), EVar.sPopTitle);
                    } else {
                        MessageBox.Show(ESystem.譯整段句子("Customer") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                } else {
                    MessageBox.Show("CustomerID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("CustomerID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// 刪客戶 uses the common delete guard: 0 is refused, referenced rows are kept, and anything
        /// else is deleted by key.
        /// </summary>
        public static void 刪客戶(int iCustomerID, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            EVar.sPopTitle = ESystem.譯句子("Delete Customer");
            CalvaFen.NVar.SUCCESS = false;

            if (iCustomerID != 0) {
                if (!EShare.查已使用(EEnum.Table.CUSTOMER, iCustomerID)) {
                    EVar.selQuery = "DELETE FROM Customer WHERE CustomerID=" + iCustomerID.ToString();
                    CalvaFen.NSQL.寫(EVar.selQuery, EVar.sPopTitle);
                } else {
                    MessageBox.Show(ESystem.譯整段句子("Customer") + " is used in other table. " + ESystem.譯整段句子("Delete") + " is not allowed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            } else {
                MessageBox.Show("CustomerID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// dgv[Customer] Send Email
        /// Version 2.8
        /// </summary>
        /// <param name="ORGANIZATION_ID">-1 mean all Organization, 0 Not Fixed</param>
        /// <param name="sCompanyNameBranch">'' mean Not Set</param>
        public static DataSet 選客戶電郵(int iFieldID, int iCountryID, int ORGANIZATION_ID, string sCompanyNameBranch, bool bDisconCustomer, CalvaFen.NEnum.POP ePopMessage = CalvaFen.NEnum.POP.ERROR) {
            // Filter is avail. for "Customer_Email_Where()" was figure in Delphi
            string sFilter_Field = null;
            // 選客戶電郵 has the same filters as 選供應商電郵, applied to vCustomer_Communication and
            // DisconCustomer.
            string sFilter_Country = null;
            string sFilter_Organization = null;
            string sFilter_Name = null;
            string sFilter_Customer = null;

            if (iFieldID == 0) {        // Not Fixed
                sFilter_Field = "";
            } else {
                sFilter_Field = " AND FieldID=" + iFieldID.ToString();
            }

            if (iCountryID == 0) {        // Not Fixed
                sFilter_Country = "";
            } else {
                sFilter_Country = " AND CountryID=" + iCountryID.ToString();
            }

            if (ORGANIZATION_ID < 0) {
                sFilter_Organization = "";
            } else {
                sFilter_Organization = " AND OrganizationID=" + ORGANIZATION_ID.ToString();
            }

            if (string.IsNullOrWhiteSpace(sCompanyNameBranch)) {
                sFilter_Name = "";
            } else {
                sFilter_Name = " AND CompanyNameBranch LIKE " + CalvaFen.NVar.SQL_N + "%" + sCompanyNameBranch.Replace("'", "''") + "%' ";
            }

            if (bDisconCustomer) {
                sFilter_Customer = " AND DisconCustomer=1 ";
            } else {
                sFilter_Customer = " AND DisconCustomer=0 ";
            }

            EVar.selQuery = "SELECT DISTINCT CompanyID, Email FROM vCustomer_Communication WHERE CustomerID >0 " + sFilter_Field + sFilter_Country + sFilter_Organization + sFilter_Name + sFilter_Customer;
            return CalvaFen.NSQL.選數據集(EVar.selQuery, ESystem.譯句子("Select Customer Email"));
        }

        public static void 讀客戶(int iCustomerID) {
            // 讀客戶 mirrors 讀供應商 for vCustomer_Communication, with the same -1 defaults for
            // currency, payment and organization.
            EVar.piFieldID = 0;
            EVar.piCurrencyID = -1;
            EVar.piCompanyID = 0;
            EVar.piCommunicationID = 0;
            EVar.piPaymentID = -1;
            EVar.psCompanyCode = "";
            EVar.psCompanyName = "";
            EVar.psCompanyBranch = "";
            EVar.ptCustomerNote = "";
            EVar.ptMailAddress = "";
            EVar.piOrganizationID = -1;
            CalvaFen.NVar.DATA_READ = false;
            EVar.selQuery = "SELECT FieldID, CurrencyID, CompanyID, CommunicationID, PaymentID, CompanyCode, CompanyName, CompanyBranch, CustomerNote, MailAddress, OrganizationID " +
                "FROM vCustomer_Communication WHERE CustomerID= " + iCustomerID.ToString();
            DataRow drData = CalvaFen.NSQL.讀數據行(EVar.selQuery, ESystem.譯句子("Select Customer"));
            if (CalvaFen.NVar.SUCCESS) {
                EVar.piFieldID = Convert.ToInt32(drData["FieldID"]);
                EVar.piCurrencyID = Convert.ToInt32(drData["CurrencyID"]);
                EVar.piCompanyID = Convert.ToInt32(drData["CompanyID"]);
                EVar.piCommunicationID = Convert.ToInt32(drData["CommunicationID"]);
                EVar.piPaymentID = Convert.ToInt32(drData["PaymentID"]);
                EVar.psCompanyCode = Convert.ToString(drData["CompanyCode"]);
                EVar.psCompanyName = Convert.ToString(drData["CompanyName"]);
                EVar.psCompanyBranch = Convert.ToString(drData["CompanyBranch"]);
                EVar.ptCustomerNote = Convert.ToString(drData["CustomerNote"]);
                EVar.ptMailAddress = Convert.ToString(drData["MailAddress"]);
                EVar.piOrganizationID = Convert.ToInt32(drData["OrganizationID"]);
                CalvaFen.NVar.DATA_READ = true;
            }
        }
    }
}
