/*
 * Copies row 0 of each named table in a DataSet into the static struct puPAD and reports the
 * outcome through NVar.DATA_READ and NVar.ERROR_MESSAGE. 讀全PAD數據集 visits the sections in a fixed
 * order, each in its own try block. A missing table, an empty table or an absent required column
 * therefore costs only that section: its error text is appended, DATA_READ usually drops to false,
 * and some sections also raise Missing_Critical_Information. Optional columns are probed first and
 * default to empty strings, while required ones are indexed directly and throw when absent. Along
 * the way it validates the release-date parts, composes date strings and an expiry summary,
 * derives one enable flag per affiliate, and applies length limits to descriptions, requirements,
 * expiry text and keywords, but only when DATA_READ is still true at the end. Nothing is returned;
 * callers read puPAD and NVar after the call.
 */
using System;
using System.Data;
using System.Windows.Forms;
using System.IO;
using System.ComponentModel;
using System.Web;
using System.Security.Cryptography;
using NVar = CalvaFen.NVar;
using NConvert = CalvaFen.NConvert;

    namespace DrabeNix
    {
        /// <summary>
        /// All state lives in static fields, so there is one shared copy of the parsed data per
        /// application domain. Each call to 讀全PAD數據集 overwrites that copy in place rather than
        /// producing a new object.
        /// </summary>
        public static class NPAD
        {
            /// <summary>
            /// Row currently being read. Each section reassigns it to row 0 of its own table before
            /// reading columns, so after a call it holds the last row that was successfully
            /// indexed. No section reads a row left by another.
            /// </summary>
            private static DataRow rwRow;
            /// <summary>
            /// Reads row 0 of each named table of dsDataset into puPAD, records success in
            /// NVar.DATA_READ and appends problems to NVar.ERROR_MESSAGE. Every section has its own
            /// try/catch, so a failure in one still lets the later ones run. Calls should not
            /// overlap, because every section writes the same static fields and the shared row
            /// reference.
            /// </summary>
            public static void 讀全PAD數據集(DataSet dsDataset)
            {
                // Cleared first because every section below appends with +=. Without this,
                // messages from the previous call would carry over into this one.
                NVar.ERROR_MESSAGE = "";
                // A null data set skips all reading. puPAD keeps whatever the previous call left,
                // and only DATA_READ and ERROR_MESSAGE change.
                if (dsDataset != null)
                {
                    // Starts optimistic: the flag stays true only if no section that counts toward
                    // success fails. Individual affiliate blocks fail without clearing it, so
                    // their failures do not stop the length checks at the end.
                    NVar.DATA_READ = true;
                    try
                    {
                        // The four error flags are reset on every call so that a clean read after
                        // a failed one reports no stale errors. Other puPAD fields are not reset;
                        // each section overwrites only what it manages to read.
                        puPAD.Missing_Critical_Information = false;
                        puPAD.Error_Date = false;
                        puPAD.Error_Number = false;
                        puPAD.Error_Length = false;
                        try
                        {
                            // Indexing Tables by an absent name yields null, so .Rows throws and
                            // lands in the catch below. An empty table throws on Rows[0] and takes
                            // the same path. Convert.ToString turns DBNull cells into empty
                            // strings, so a field read successfully is never null.
                            rwRow = dsDataset.Tables["MASTER_PAD_VERSION_INFO"].Rows[0];
                            puPAD.MASTER_PAD_VERSION = Convert.ToString(rwRow["MASTER_PAD_VERSION"]);
                            puPAD.MASTER_PAD_EDITOR = Convert.ToString(rwRow["MASTER_PAD_EDITOR"]);
                            puPAD.MASTER_PAD_INFO = Convert.ToString(rwRow["MASTER_PAD_INFO"]);
                        }
                        catch (Exception ex)
                        {
                            // On failure the version fields are blanked, whereas most sections
                            // leave their fields untouched. DATA_READ drops, but
                            // Missing_Critical_Information is not raised, so a missing version
                            // table fails the read without counting as missing critical
                            // information.
                            puPAD.MASTER_PAD_VERSION = "";
                            puPAD.MASTER_PAD_EDITOR = "";
                            puPAD.MASTER_PAD_INFO = "";
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "PAD Editor Data Incomplete/Error. " + ex.Message;
                        }

                        // Only the presence of the table matters; none of its rows or columns are
                        // read. Both branches assign By_Robosoft, so the flag always reflects the
                        // current data set.
                        if (dsDataset.Tables.Contains("RoboSoft"))
                        {
                            puPAD.By_Robosoft = true;
                        }
                        else
                        {
                            puPAD.By_Robosoft = false;
                        }



                        try
                        {
                            // Company_Name and Company_WebSite_URL are required columns, indexed
                            // directly, so their absence throws. The six address columns are
                            // optional and fall back to empty strings. Because the URL is read
                            // last, a missing URL column still leaves the name and address already
                            // copied when the catch runs.
                            rwRow = dsDataset.Tables["Company_Info"].Rows[0];
                            puPAD.Company_Name = Convert.ToString(rwRow["Company_Name"]);
                            // Each optional column is first looked up on the row's table. Indexing
                            // an absent column throws, which would abort the whole section and
                            // raise Missing_Critical_Information.
                            if (rwRow.Table.Columns.Contains("Address_1")) { puPAD.Address_1 = Convert.ToString(rwRow["Address_1"]); } else { puPAD.Address_1 = ""; }
                            if (rwRow.Table.Columns.Contains("Address_2")) { puPAD.Address_2 = Convert.ToString(rwRow["Address_2"]); } else { puPAD.Address_2 = ""; }
                            if (rwRow.Table.Columns.Contains("City_Town")) { puPAD.City_Town = Convert.ToString(rwRow["City_Town"]); } else { puPAD.City_Town = ""; }
                            if (rwRow.Table.Columns.Contains("State_Province")) { puPAD.State_Province = Convert.ToString(rwRow["State_Province"]); } else { puPAD.State_Province = ""; }
                            if (rwRow.Table.Columns.Contains("Zip_Postal_Code")) { puPAD.Zip_Postal_Code = Convert.ToString(rwRow["Zip_Postal_Code"]); } else { puPAD.Zip_Postal_Code = ""; }
                            if (rwRow.Table.Columns.Contains("Country")) { puPAD.Country = Convert.ToString(rwRow["Country"]); } else { puPAD.Country = ""; }
                            puPAD.Company_WebSite_URL = Convert.ToString(rwRow["Company_WebSite_URL"]);
                        }
                        catch (Exception ex)
                        {
                            // A company-section failure counts both as a failed read and as
                            // missing critical information.
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "Company Information Incomplete/Error. " + ex.Message;
                            puPAD.Missing_Critical_Information = true;
                        }
                        try
                        {
                            // All six contact columns are required. A missing one ends the section
                            // partway. For example, if Contact_Email is absent, the author fields
                            // and contact names are already set when the catch runs.
                            rwRow = dsDataset.Tables["Contact_Info"].Rows[0];
                            puPAD.Author_First_Name = Convert.ToString(rwRow["Author_First_Name"]);
                            puPAD.Author_Last_Name = Convert.ToString(rwRow["Author_Last_Name"]);
                            puPAD.Author_Email = Convert.ToString(rwRow["Author_Email"]);
                            puPAD.Contact_First_Name = Convert.ToString(rwRow["Contact_First_Name"]);
                            puPAD.Contact_Last_Name = Convert.ToString(rwRow["Contact_Last_Name"]);
                            puPAD.Contact_Email = Convert.ToString(rwRow["Contact_Email"]);
                        }
                        catch (Exception ex)
                        {
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "Contact Information Incomplete/Error. " + ex.Message;
                            puPAD.Missing_Critical_Information = true;
                        }
                        try
                        {
                            // The three email columns are required and read first. The four phone
                            // columns are optional and default to empty, so a table with only the
                            // emails still succeeds.
                            rwRow = dsDataset.Tables["Support_Info"].Rows[0];
                            puPAD.Sales_Email = Convert.ToString(rwRow["Sales_Email"]);
                            puPAD.Support_Email = Convert.ToString(rwRow["Support_Email"]);
                            puPAD.General_Email = Convert.ToString(rwRow["General_Email"]);
                            if (rwRow.Table.Columns.Contains("Sales_Phone")) { puPAD.Sales_Phone = Convert.ToString(rwRow["Sales_Phone"]); } else { puPAD.Sales_Phone = ""; }
                            if (rwRow.Table.Columns.Contains("Support_Phone")) { puPAD.Support_Phone = Convert.ToString(rwRow["Support_Phone"]); } else { puPAD.Support_Phone = ""; }
                            if (rwRow.Table.Columns.Contains("General_Phone")) { puPAD.General_Phone = Convert.ToString(rwRow["General_Phone"]); } else { puPAD.General_Phone = ""; }
                            if (rwRow.Table.Columns.Contains("Fax_Phone")) { puPAD.Fax_Phone = Convert.ToString(rwRow["Fax_Phone"]); } else { puPAD.Fax_Phone = ""; }
                        }
                        catch (Exception ex)
                        {
                            // A support failure clears DATA_READ but, unlike company and contact
                            // failures, does not set Missing_Critical_Information.
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "Support Information Incomplete/Error. " + ex.Message;
                        }
                        try
                        {
                            // Program section: every column not probed with Columns.Contains is
                            // required. A missing one ends the section and raises
                            // Missing_Critical_Information through the catch below.
                            rwRow = dsDataset.Tables["Program_Info"].Rows[0];
                            puPAD.Program_Name = Convert.ToString(rwRow["Program_Name"]);
                            puPAD.Program_Version = Convert.ToString(rwRow["Program_Version"]);
                            puPAD.Program_Release_Month = Convert.ToString(rwRow["Program_Release_Month"]);
                            puPAD.Program_Release_Day = Convert.ToString(rwRow["Program_Release_Day"]);
                            puPAD.Program_Release_Year = Convert.ToString(rwRow["Program_Release_Year"]);
                            // Composed before validation so that both date error messages below
                            // can quote it. The parts are joined with slashes in month/day/year
                            // order and keep their text exactly as read, so leading zeros or
                            // spaces survive.
                            puPAD.Program_Release_Date = puPAD.Program_Release_Month + "/" + puPAD.Program_Release_Day + "/" + puPAD.Program_Release_Year;
                            puPAD.Program_Cost_Dollars = Convert.ToString(rwRow["Program_Cost_Dollars"]);
                            // First step: all three parts must pass NVerify.查是數字. If any part
                            // fails, the else branch reports a format error and the range check is
                            // skipped. The parts are converted again from the row rather than
                            // taken from puPAD.
                            if (NVerify.查是數字(Convert.ToString(rwRow["Program_Release_Month"])) && NVerify.查是數字(Convert.ToString(rwRow["Program_Release_Day"])) && NVerify.查是數字(Convert.ToString(rwRow["Program_Release_Year"])))
                            {
                                // Second step: the month must lie in 1–12 and the day in 1–31,
                                // compared through NConvert.翻無為零. The year has no range limit
                                // here, and the day limit is the same for every month. Trace:
                                // month "13" with day "5" fails on 13 > 12, so Error_Date is set
                                // and the message quotes the composed date.
                                if (NConvert.翻無為零(rwRow["Program_Release_Month"]) < 1 || NConvert.翻無為零(rwRow["Program_Release_Month"]) > 12 || NConvert.翻無為零(rwRow["Program_Release_Day"]) < 1 || NConvert.翻無為零(rwRow["Program_Release_Day"]) > 31)
                                {
                                    // A date error sets Error_Date and appends text but leaves
                                    // DATA_READ alone. The read can still succeed, and the length
                                    // checks still run.
                                    puPAD.Error_Date = true;
                                    NVar.ERROR_MESSAGE += "Program Release Date Error (M/D/Y) - " + puPAD.Program_Release_Date;
                                }
                            }
                            else
                            {
                                puPAD.Error_Date = true;
                                NVar.ERROR_MESSAGE += "Program Release Date Formate Error - " + puPAD.Program_Release_Date;
                            }
                            // The two other-currency cost columns are optional; every later column
                            // in this section is required. They are read after the date check, so
                            // a date problem does not stop them from being copied.
                            if (rwRow.Table.Columns.Contains("Program_Cost_Other_Code")) { puPAD.Program_Cost_Other_Code = Convert.ToString(rwRow["Program_Cost_Other_Code"]); } else { puPAD.Program_Cost_Other_Code = ""; }
                            if (rwRow.Table.Columns.Contains("Program_Cost_Other")) { puPAD.Program_Cost_Other = Convert.ToString(rwRow["Program_Cost_Other"]); } else { puPAD.Program_Cost_Other = ""; }
                            puPAD.Program_Type = Convert.ToString(rwRow["Program_Type"]);
                            puPAD.Program_Release_Status = Convert.ToString(rwRow["Program_Release_Status"]);
                            puPAD.Program_Install_Support = Convert.ToString(rwRow["Program_Install_Support"]);
                            puPAD.Program_OS_Support = Convert.ToString(rwRow["Program_OS_Support"]);
                            puPAD.Program_Language = Convert.ToString(rwRow["Program_Language"]);
                            puPAD.Program_Change_Info = Convert.ToString(rwRow["Program_Change_Info"]);
                            puPAD.Program_Specific_Category = Convert.ToString(rwRow["Program_Specific_Category"]);
                            puPAD.Program_Category_Class = Convert.ToString(rwRow["Program_Category_Class"]);
                            // Read last in the section, so a successful section always leaves this
                            // field assigned for the 250-character check at the end.
                            puPAD.Program_System_Requirements = Convert.ToString(rwRow["Program_System_Requirements"]);
                        }
                        catch (Exception ex)
                        {
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "Program Information Incomplete/Error. " + ex.Message;
                            puPAD.Missing_Critical_Information = true;
                        }
                        try
                        {
                            // All three size columns are required. They are copied as text with no
                            // numeric parsing and no check that they agree with one another.
                            rwRow = dsDataset.Tables["File_Info"].Rows[0];
                            puPAD.File_Size_Bytes = Convert.ToString(rwRow["File_Size_Bytes"]);
                            puPAD.File_Size_K = Convert.ToString(rwRow["File_Size_K"]);
                            puPAD.File_Size_MB = Convert.ToString(rwRow["File_Size_MB"]);
                        }
                        catch (Exception ex)
                        {
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "File Information Incomplete/Error. " + ex.Message;
                            puPAD.Missing_Critical_Information = true;
                        }
                        try
                        {
                            // Expiry section: the four descriptor columns are optional, but the
                            // month, day and year columns are required. If any of those three is
                            // absent, the catch below replaces the expiry fields with fixed
                            // defaults.
                            rwRow = dsDataset.Tables["Expire_Info"].Rows[0];
                            // Defaults to "N" rather than empty, the same value the catch below
                            // assigns.
                            if (rwRow.Table.Columns.Contains("Has_Expire_Info")) { puPAD.Has_Expire_Info = Convert.ToString(rwRow["Has_Expire_Info"]); } else { puPAD.Has_Expire_Info = "N"; }
                            if (rwRow.Table.Columns.Contains("Expire_Count")) { puPAD.Expire_Count = Convert.ToString(rwRow["Expire_Count"]); } else { puPAD.Expire_Count = ""; }
                            if (rwRow.Table.Columns.Contains("Expire_Based_On")) { puPAD.Expire_Based_On = Convert.ToString(rwRow["Expire_Based_On"]); } else { puPAD.Expire_Based_On = ""; }
                            if (rwRow.Table.Columns.Contains("Expire_Other_Info")) { puPAD.Expire_Other_Info = Convert.ToString(rwRow["Expire_Other_Info"]); } else { puPAD.Expire_Other_Info = ""; }
                            // These three required columns come after the optional ones. A missing
                            // one throws after the descriptors were set, and the catch then
                            // overwrites some of them.
                            puPAD.Expire_Month = Convert.ToString(rwRow["Expire_Month"]);
                            puPAD.Expire_Day = Convert.ToString(rwRow["Expire_Day"]);
                            puPAD.Expire_Year = Convert.ToString(rwRow["Expire_Year"]);
                            // Composed the same way as the release date but, unlike it, never
                            // validated.
                            puPAD.Expire_Date = puPAD.Expire_Month + "/" + puPAD.Expire_Day + "/" + puPAD.Expire_Year;
                            // Rebuilt from scratch on every call; it stays empty unless the
                            // condition below holds.
                            puPAD.Expire_Information = "";
                            // Any one trigger is enough: the explicit "Y" flag, non-blank other
                            // info, a non-empty count, or a non-empty year. With Has_Expire_Info
                            // "N", blank other info, an empty count and an empty year, the summary
                            // stays empty.
                            if (puPAD.Has_Expire_Info == "Y" || !string.IsNullOrEmpty(puPAD.Expire_Other_Info.Trim()) || puPAD.Expire_Count != "" || puPAD.Expire_Year != "")
                            {
                                // Trimmed free-text other info starts the summary. Later parts are
                                // appended with a leading space and the whole string is trimmed
                                // again, so no leading space remains when this part is empty.
                                if (!string.IsNullOrEmpty(puPAD.Expire_Other_Info.Trim())) { puPAD.Expire_Information = puPAD.Expire_Other_Info.Trim(); }
                                // A blank or "Either/Or" basis uses the generic unit text. Trace:
                                // with empty other info and count "30", basis "Either/Or" gives
                                // "Expire after 30 days/uses.", while basis "Days" gives "Expire
                                // after 30 Days." using the basis text as the unit.
                                if (puPAD.Expire_Based_On.Trim() == "Either/Or" || string.IsNullOrEmpty(puPAD.Expire_Based_On.Trim()))
                                { puPAD.Expire_Information = (puPAD.Expire_Information + " Expire after " + puPAD.Expire_Count + " days/uses.").Trim(); }
                                else
                                { puPAD.Expire_Information = (puPAD.Expire_Information + " Expire after " + puPAD.Expire_Count + " " + puPAD.Expire_Based_On + ".").Trim(); }
                                // A non-empty year appends " Expire on ", the composed Expire_Date
                                // and a period after the count text.
                                if (puPAD.Expire_Year != "")
                                { puPAD.Expire_Information = (puPAD.Expire_Information + " Expire on " + puPAD.Expire_Date + ".").Trim(); }
                            }
                        }
                        catch (Exception ex)
                        {
                            // On any expiry failure these fields receive fixed values: a no-expiry
                            // flag, an empty count and summary, and fixed month, day and year
                            // parts composed into Expire_Date the same way. Expire_Based_On and
                            // Expire_Other_Info keep whatever was assigned before the failure.
                            puPAD.Has_Expire_Info = "N";
                            puPAD.Expire_Count = "";
                            puPAD.Expire_Month = "1";
                            puPAD.Expire_Day = "1";
                            puPAD.Expire_Year = "1900";
                            puPAD.Expire_Date = puPAD.Expire_Month + "/" + puPAD.Expire_Day + "/" + puPAD.Expire_Year;
                            puPAD.Expire_Information = "";

                            // An expiry failure clears DATA_READ but does not count as missing
                            // critical information.
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "Expire Information Incomplete/Error. " + ex.Message;
                        }
                        try
                        {
                            // Keywords and the five descriptions come from this table, and every
                            // column is required. These six fields are the main subject of the
                            // length checks at the end.
                            rwRow = dsDataset.Tables["English"].Rows[0];
                            puPAD.Keywords = Convert.ToString(rwRow["Keywords"]);
                            puPAD.Char_Desc_45 = Convert.ToString(rwRow["Char_Desc_45"]);
                            puPAD.Char_Desc_80 = Convert.ToString(rwRow["Char_Desc_80"]);
                            puPAD.Char_Desc_250 = Convert.ToString(rwRow["Char_Desc_250"]);
                            puPAD.Char_Desc_450 = Convert.ToString(rwRow["Char_Desc_450"]);
                            puPAD.Char_Desc_2000 = Convert.ToString(rwRow["Char_Desc_2000"]);
                        }
                        catch (Exception ex)
                        {
                            // A failure here also skips the length checks, because DATA_READ
                            // becomes false.
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "English Keyword/Description Incomplete/Error. " + ex.Message;
                            puPAD.Missing_Critical_Information = true;
                        }
                        try
                        {
                            // All five application URL columns are required. Their text is copied
                            // as is, with no URL checking.
                            rwRow = dsDataset.Tables["Application_URLs"].Rows[0];
                            puPAD.Application_Info_URL = Convert.ToString(rwRow["Application_Info_URL"]);
                            puPAD.Application_Order_URL = Convert.ToString(rwRow["Application_Order_URL"]);
                            puPAD.Application_Screenshot_URL = Convert.ToString(rwRow["Application_Screenshot_URL"]);
                            puPAD.Application_Icon_URL = Convert.ToString(rwRow["Application_Icon_URL"]);
                            puPAD.Application_XML_File_URL = Convert.ToString(rwRow["Application_XML_File_URL"]);
                        }
                        catch (Exception ex)
                        {
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "Application URL Incomplete/Error. " + ex.Message;
                            puPAD.Missing_Critical_Information = true;
                        }
                        try
                        {
                            // Only the primary download URL is required. The secondary URL and the
                            // two additional URLs are optional and default to empty.
                            rwRow = dsDataset.Tables["Download_URLs"].Rows[0];
                            puPAD.Primary_Download_URL = Convert.ToString(rwRow["Primary_Download_URL"]);
                            if (rwRow.Table.Columns.Contains("Secondary_Download_URL")) { puPAD.Secondary_Download_URL = Convert.ToString(rwRow["Secondary_Download_URL"]); } else { puPAD.Secondary_Download_URL = ""; }
                            if (rwRow.Table.Columns.Contains("Additional_Download_URL_1")) { puPAD.Additional_Download_URL_1 = Convert.ToString(rwRow["Additional_Download_URL_1"]); } else { puPAD.Additional_Download_URL_1 = ""; }
                            if (rwRow.Table.Columns.Contains("Additional_Download_URL_2")) { puPAD.Additional_Download_URL_2 = Convert.ToString(rwRow["Additional_Download_URL_2"]); } else { puPAD.Additional_Download_URL_2 = ""; }
                        }
                        catch (Exception ex)
                        {
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "Download URL Incomplete/Error. " + ex.Message;
                            puPAD.Missing_Critical_Information = true;
                        }
                        try
                        {
                            // Both permission columns are optional, so this section fails only
                            // when the table itself or its first row is missing.
                            rwRow = dsDataset.Tables["Permissions"].Rows[0];
                            if (rwRow.Table.Columns.Contains("Distribution_Permissions")) { puPAD.Distribution_Permissions = Convert.ToString(rwRow["Distribution_Permissions"]); } else { puPAD.Distribution_Permissions = ""; }
                            if (rwRow.Table.Columns.Contains("EULA")) { puPAD.EULA = Convert.ToString(rwRow["EULA"]); } else { puPAD.EULA = ""; }
                        }
                        catch (Exception ex)
                        {
                            // A permissions failure clears DATA_READ without raising
                            // Missing_Critical_Information.
                            NVar.DATA_READ = false;
                            NVar.ERROR_MESSAGE += "Permission Incomplete/Error. " + ex.Message;
                        }
                        // The affiliate table is optional. When it is absent, Has_Affiliate is set
                        // false with no error text and DATA_READ untouched.
                        if (dsDataset.Tables.Contains("Affiliates"))
                        {
                            try
                            {
                                // The outer try covers only getting row 0. Each affiliate then has
                                // its own inner try, so a missing column clears just that
                                // affiliate's four fields and flag, appends a message, and leaves
                                // DATA_READ alone.
                                rwRow = dsDataset.Tables["Affiliates"].Rows[0];
                                // Every affiliate block follows one pattern: copy the order page,
                                // vendor ID, product ID and maximum commission rate, then set the
                                // matching Use_ flag.
                                try
                                {
                                    puPAD.Affiliates_Avangate_Order_Page = Convert.ToString(rwRow["Affiliates_Avangate_Order_Page"]);
                                    puPAD.Affiliates_Avangate_Vendor_ID = Convert.ToString(rwRow["Affiliates_Avangate_Vendor_ID"]);
                                    puPAD.Affiliates_Avangate_Product_ID = Convert.ToString(rwRow["Affiliates_Avangate_Product_ID"]);
                                    puPAD.Affiliates_Avangate_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Avangate_Maximum_Commission_Rate"]);
                                    // The flag is true only when both the vendor ID and the
                                    // product ID are non-blank after trimming. Trace: vendor
                                    // "1234" with product "  " gives false, while vendor "1234"
                                    // with product "567" gives true. The order page and commission
                                    // rate play no part.
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Avangate_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Avangate_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Avangate = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Avangate = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    // On any failure the four fields are cleared together,
                                    // including those copied before the exception, so a half-read
                                    // affiliate never remains.
                                    puPAD.Affiliates_Avangate_Order_Page = "";
                                    puPAD.Affiliates_Avangate_Vendor_ID = "";
                                    puPAD.Affiliates_Avangate_Product_ID = "";
                                    puPAD.Affiliates_Avangate_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Avangate Error. " + ex.Message;
                                    puPAD.Use_Avangate = false;
                                }
                                // Independent of the block above: any failure there was already
                                // caught, so this block runs whenever row 0 exists.
                                try
                                {
                                    puPAD.Affiliates_BMTMicro_Order_Page = Convert.ToString(rwRow["Affiliates_BMTMicro_Order_Page"]);
                                    puPAD.Affiliates_BMTMicro_Vendor_ID = Convert.ToString(rwRow["Affiliates_BMTMicro_Vendor_ID"]);
                                    puPAD.Affiliates_BMTMicro_Product_ID = Convert.ToString(rwRow["Affiliates_BMTMicro_Product_ID"]);
                                    puPAD.Affiliates_BMTMicro_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_BMTMicro_Maximum_Commission_Rate"]);
                                    // The IDs are converted again from the row rather than taken
                                    // from the fields just set. The conversion yields the same
                                    // strings, so the flag matches the stored values.
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_BMTMicro_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_BMTMicro_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_BMTMicro = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_BMTMicro = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_BMTMicro_Order_Page = "";
                                    puPAD.Affiliates_BMTMicro_Vendor_ID = "";
                                    puPAD.Affiliates_BMTMicro_Product_ID = "";
                                    puPAD.Affiliates_BMTMicro_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates BMTMicro Error. " + ex.Message;
                                    puPAD.Use_BMTMicro = false;
                                }
                                // The blocks run in a fixed sequence, but none reads another's
                                // results, so their order only affects the order of messages in
                                // ERROR_MESSAGE.
                                try
                                {
                                    puPAD.Affiliates_Cleverbridge_Order_Page = Convert.ToString(rwRow["Affiliates_Cleverbridge_Order_Page"]);
                                    puPAD.Affiliates_Cleverbridge_Vendor_ID = Convert.ToString(rwRow["Affiliates_Cleverbridge_Vendor_ID"]);
                                    puPAD.Affiliates_Cleverbridge_Product_ID = Convert.ToString(rwRow["Affiliates_Cleverbridge_Product_ID"]);
                                    puPAD.Affiliates_Cleverbridge_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Cleverbridge_Maximum_Commission_Rate"]);
                                    // A DBNull ID becomes an empty string through
                                    // Convert.ToString, so a null cell disables the affiliate just
                                    // as an empty one does.
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Cleverbridge_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Cleverbridge_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Cleverbridge = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Cleverbridge = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Cleverbridge_Order_Page = "";
                                    puPAD.Affiliates_Cleverbridge_Vendor_ID = "";
                                    puPAD.Affiliates_Cleverbridge_Product_ID = "";
                                    puPAD.Affiliates_Cleverbridge_Maximum_Commission_Rate = "";
                                    // Affiliate messages are appended to ERROR_MESSAGE but leave
                                    // DATA_READ untouched. A read can therefore report success
                                    // while ERROR_MESSAGE is non-empty.
                                    NVar.ERROR_MESSAGE += "Affiliates Cleverbridge Error. " + ex.Message;
                                    puPAD.Use_Cleverbridge = false;
                                }
                                // A row that lacks any one of the four columns this block indexes
                                // makes the block fall back to empty fields and a false flag.
                                try
                                {
                                    puPAD.Affiliates_clixGalore_Order_Page = Convert.ToString(rwRow["Affiliates_clixGalore_Order_Page"]);
                                    puPAD.Affiliates_clixGalore_Vendor_ID = Convert.ToString(rwRow["Affiliates_clixGalore_Vendor_ID"]);
                                    puPAD.Affiliates_clixGalore_Product_ID = Convert.ToString(rwRow["Affiliates_clixGalore_Product_ID"]);
                                    puPAD.Affiliates_clixGalore_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_clixGalore_Maximum_Commission_Rate"]);
                                    // Whitespace-only IDs count as blank because of the Trim. For
                                    // example, a vendor ID of three spaces gives false.
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_clixGalore_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_clixGalore_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_clixGalore = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_clixGalore = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_clixGalore_Order_Page = "";
                                    puPAD.Affiliates_clixGalore_Vendor_ID = "";
                                    puPAD.Affiliates_clixGalore_Product_ID = "";
                                    puPAD.Affiliates_clixGalore_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates clixGalore Error. " + ex.Message;
                                    puPAD.Use_clixGalore = false;
                                }
                                // The order page and commission rate are copied but never
                                // consulted for the flag. Order page "", vendor "10" and product
                                // "20" still give true.
                                try
                                {
                                    puPAD.Affiliates_CommissionJunction_Order_Page = Convert.ToString(rwRow["Affiliates_CommissionJunction_Order_Page"]);
                                    puPAD.Affiliates_CommissionJunction_Vendor_ID = Convert.ToString(rwRow["Affiliates_CommissionJunction_Vendor_ID"]);
                                    puPAD.Affiliates_CommissionJunction_Product_ID = Convert.ToString(rwRow["Affiliates_CommissionJunction_Product_ID"]);
                                    puPAD.Affiliates_CommissionJunction_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_CommissionJunction_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_CommissionJunction_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_CommissionJunction_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_CommissionJunction = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_CommissionJunction = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_CommissionJunction_Order_Page = "";
                                    puPAD.Affiliates_CommissionJunction_Vendor_ID = "";
                                    puPAD.Affiliates_CommissionJunction_Product_ID = "";
                                    puPAD.Affiliates_CommissionJunction_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates CommissionJunction Error. " + ex.Message;
                                    puPAD.Use_CommissionJunction = false;
                                }
                                // The commission rate is stored as text exactly as read. Nothing
                                // here parses it or checks its range, so a value like "abc" is
                                // kept and the flag is unaffected.
                                try
                                {
                                    puPAD.Affiliates_DigiBuy_Order_Page = Convert.ToString(rwRow["Affiliates_DigiBuy_Order_Page"]);
                                    puPAD.Affiliates_DigiBuy_Vendor_ID = Convert.ToString(rwRow["Affiliates_DigiBuy_Vendor_ID"]);
                                    puPAD.Affiliates_DigiBuy_Product_ID = Convert.ToString(rwRow["Affiliates_DigiBuy_Product_ID"]);
                                    puPAD.Affiliates_DigiBuy_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_DigiBuy_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_DigiBuy_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_DigiBuy_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_DigiBuy = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_DigiBuy = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_DigiBuy_Order_Page = "";
                                    puPAD.Affiliates_DigiBuy_Vendor_ID = "";
                                    puPAD.Affiliates_DigiBuy_Product_ID = "";
                                    puPAD.Affiliates_DigiBuy_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates DigiBuy Error. " + ex.Message;
                                    puPAD.Use_DigiBuy = false;
                                }
                                // If the affiliate row exists but lacks every affiliate column,
                                // all 23 blocks fail in turn. Twenty-three messages are appended
                                // and every Use_ flag and affiliate field is cleared, yet
                                // Has_Affiliate is still set true.
                                try
                                {
                                    puPAD.Affiliates_DigitalCandle_Order_Page = Convert.ToString(rwRow["Affiliates_DigitalCandle_Order_Page"]);
                                    puPAD.Affiliates_DigitalCandle_Vendor_ID = Convert.ToString(rwRow["Affiliates_DigitalCandle_Vendor_ID"]);
                                    puPAD.Affiliates_DigitalCandle_Product_ID = Convert.ToString(rwRow["Affiliates_DigitalCandle_Product_ID"]);
                                    puPAD.Affiliates_DigitalCandle_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_DigitalCandle_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_DigitalCandle_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_DigitalCandle_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_DigitalCandle = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_DigitalCandle = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_DigitalCandle_Order_Page = "";
                                    puPAD.Affiliates_DigitalCandle_Vendor_ID = "";
                                    puPAD.Affiliates_DigitalCandle_Product_ID = "";
                                    puPAD.Affiliates_DigitalCandle_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates DigitalCandle Error. " + ex.Message;
                                    puPAD.Use_DigitalCandle = false;
                                }
                                // The flag is assigned on every path through this block (true,
                                // false, or false in the catch), so no value from a previous read
                                // survives when the affiliate row exists.
                                try
                                {
                                    puPAD.Affiliates_Emetrix_Order_Page = Convert.ToString(rwRow["Affiliates_Emetrix_Order_Page"]);
                                    puPAD.Affiliates_Emetrix_Vendor_ID = Convert.ToString(rwRow["Affiliates_Emetrix_Vendor_ID"]);
                                    puPAD.Affiliates_Emetrix_Product_ID = Convert.ToString(rwRow["Affiliates_Emetrix_Product_ID"]);
                                    puPAD.Affiliates_Emetrix_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Emetrix_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Emetrix_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Emetrix_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Emetrix = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Emetrix = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Emetrix_Order_Page = "";
                                    puPAD.Affiliates_Emetrix_Vendor_ID = "";
                                    puPAD.Affiliates_Emetrix_Product_ID = "";
                                    puPAD.Affiliates_Emetrix_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Emetrix Error. " + ex.Message;
                                    puPAD.Use_Emetrix = false;
                                }
                                // A missing vendor ID column throws on the second assignment,
                                // after the order page was already copied. The catch then clears
                                // the order page as well.
                                try
                                {
                                    puPAD.Affiliates_eSellerate_Order_Page = Convert.ToString(rwRow["Affiliates_eSellerate_Order_Page"]);
                                    puPAD.Affiliates_eSellerate_Vendor_ID = Convert.ToString(rwRow["Affiliates_eSellerate_Vendor_ID"]);
                                    puPAD.Affiliates_eSellerate_Product_ID = Convert.ToString(rwRow["Affiliates_eSellerate_Product_ID"]);
                                    puPAD.Affiliates_eSellerate_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_eSellerate_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_eSellerate_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_eSellerate_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_eSellerate = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_eSellerate = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_eSellerate_Order_Page = "";
                                    puPAD.Affiliates_eSellerate_Vendor_ID = "";
                                    puPAD.Affiliates_eSellerate_Product_ID = "";
                                    puPAD.Affiliates_eSellerate_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates eSellerate Error. " + ex.Message;
                                    puPAD.Use_eSellerate = false;
                                }
                                // Only the first row of the affiliate table is read. Every block
                                // uses that same row, and further rows play no part.
                                try
                                {
                                    puPAD.Affiliates_Kagi_Order_Page = Convert.ToString(rwRow["Affiliates_Kagi_Order_Page"]);
                                    puPAD.Affiliates_Kagi_Vendor_ID = Convert.ToString(rwRow["Affiliates_Kagi_Vendor_ID"]);
                                    puPAD.Affiliates_Kagi_Product_ID = Convert.ToString(rwRow["Affiliates_Kagi_Product_ID"]);
                                    puPAD.Affiliates_Kagi_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Kagi_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Kagi_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Kagi_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Kagi = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Kagi = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Kagi_Order_Page = "";
                                    puPAD.Affiliates_Kagi_Vendor_ID = "";
                                    puPAD.Affiliates_Kagi_Product_ID = "";
                                    puPAD.Affiliates_Kagi_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Kagi Error. " + ex.Message;
                                    puPAD.Use_Kagi = false;
                                }
                                // The appended ex.Message comes from the data layer and follows
                                // this block's label. For a missing column it names that column.
                                try
                                {
                                    puPAD.Affiliates_LinkShare_Order_Page = Convert.ToString(rwRow["Affiliates_LinkShare_Order_Page"]);
                                    puPAD.Affiliates_LinkShare_Vendor_ID = Convert.ToString(rwRow["Affiliates_LinkShare_Vendor_ID"]);
                                    puPAD.Affiliates_LinkShare_Product_ID = Convert.ToString(rwRow["Affiliates_LinkShare_Product_ID"]);
                                    puPAD.Affiliates_LinkShare_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_LinkShare_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_LinkShare_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_LinkShare_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_LinkShare = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_LinkShare = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_LinkShare_Order_Page = "";
                                    puPAD.Affiliates_LinkShare_Vendor_ID = "";
                                    puPAD.Affiliates_LinkShare_Product_ID = "";
                                    puPAD.Affiliates_LinkShare_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates LinkShare Error. " + ex.Message;
                                    puPAD.Use_LinkShare = false;
                                }
                                // Because || short-circuits, the product ID is not converted when
                                // the vendor ID is already blank. Either way the result is false.
                                try
                                {
                                    puPAD.Affiliates_NorthStarSol_Order_Page = Convert.ToString(rwRow["Affiliates_NorthStarSol_Order_Page"]);
                                    puPAD.Affiliates_NorthStarSol_Vendor_ID = Convert.ToString(rwRow["Affiliates_NorthStarSol_Vendor_ID"]);
                                    puPAD.Affiliates_NorthStarSol_Product_ID = Convert.ToString(rwRow["Affiliates_NorthStarSol_Product_ID"]);
                                    puPAD.Affiliates_NorthStarSol_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_NorthStarSol_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_NorthStarSol_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_NorthStarSol_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_NorthStarSol = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_NorthStarSol = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_NorthStarSol_Order_Page = "";
                                    puPAD.Affiliates_NorthStarSol_Vendor_ID = "";
                                    puPAD.Affiliates_NorthStarSol_Product_ID = "";
                                    puPAD.Affiliates_NorthStarSol_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates NorthStarSol Error. " + ex.Message;
                                    puPAD.Use_NorthStarSol = false;
                                }
                                // Adding an affiliate means adding four struct fields, one Use_
                                // flag and a block like this one. The blocks share no loop or
                                // table, so nothing picks up a new affiliate automatically.
                                try
                                {
                                    puPAD.Affiliates_OneNetworkDirect_Order_Page = Convert.ToString(rwRow["Affiliates_OneNetworkDirect_Order_Page"]);
                                    puPAD.Affiliates_OneNetworkDirect_Vendor_ID = Convert.ToString(rwRow["Affiliates_OneNetworkDirect_Vendor_ID"]);
                                    puPAD.Affiliates_OneNetworkDirect_Product_ID = Convert.ToString(rwRow["Affiliates_OneNetworkDirect_Product_ID"]);
                                    puPAD.Affiliates_OneNetworkDirect_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_OneNetworkDirect_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_OneNetworkDirect_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_OneNetworkDirect_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_OneNetworkDirect = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_OneNetworkDirect = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_OneNetworkDirect_Order_Page = "";
                                    puPAD.Affiliates_OneNetworkDirect_Vendor_ID = "";
                                    puPAD.Affiliates_OneNetworkDirect_Product_ID = "";
                                    puPAD.Affiliates_OneNetworkDirect_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates OneNetworkDirect Error. " + ex.Message;
                                    puPAD.Use_OneNetworkDirect = false;
                                }

                                // The columns read here are the ones whose names appear in the
                                // four assignments below. A table that names them differently
                                // yields an empty, disabled affiliate plus a message.
                                try
                                {
                                    puPAD.Affiliates_Order1_Order_Page = Convert.ToString(rwRow["Affiliates_Order1_Order_Page"]);
                                    puPAD.Affiliates_Order1_Vendor_ID = Convert.ToString(rwRow["Affiliates_Order1_Vendor_ID"]);
                                    puPAD.Affiliates_Order1_Product_ID = Convert.ToString(rwRow["Affiliates_Order1_Product_ID"]);
                                    puPAD.Affiliates_Order1_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Order1_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Order1_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Order1_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Order1 = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Order1 = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Order1_Order_Page = "";
                                    puPAD.Affiliates_Order1_Vendor_ID = "";
                                    puPAD.Affiliates_Order1_Product_ID = "";
                                    puPAD.Affiliates_Order1_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Order1 Error. " + ex.Message;
                                    puPAD.Use_Order1 = false;
                                }
                                // Clearing uses empty strings rather than null, so after this
                                // block the four fields can be trimmed or measured without a null
                                // check.
                                try
                                {
                                    puPAD.Affiliates_Osolis_Order_Page = Convert.ToString(rwRow["Affiliates_Osolis_Order_Page"]);
                                    puPAD.Affiliates_Osolis_Vendor_ID = Convert.ToString(rwRow["Affiliates_Osolis_Vendor_ID"]);
                                    puPAD.Affiliates_Osolis_Product_ID = Convert.ToString(rwRow["Affiliates_Osolis_Product_ID"]);
                                    puPAD.Affiliates_Osolis_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Osolis_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Osolis_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Osolis_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Osolis = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Osolis = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Osolis_Order_Page = "";
                                    puPAD.Affiliates_Osolis_Vendor_ID = "";
                                    puPAD.Affiliates_Osolis_Product_ID = "";
                                    puPAD.Affiliates_Osolis_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Osolis Error. " + ex.Message;
                                    puPAD.Use_Osolis = false;
                                }
                                // A failure here does not raise Missing_Critical_Information; no
                                // affiliate block sets that flag.
                                try
                                {
                                    puPAD.Affiliates_Plimus_Order_Page = Convert.ToString(rwRow["Affiliates_Plimus_Order_Page"]);
                                    puPAD.Affiliates_Plimus_Vendor_ID = Convert.ToString(rwRow["Affiliates_Plimus_Vendor_ID"]);
                                    puPAD.Affiliates_Plimus_Product_ID = Convert.ToString(rwRow["Affiliates_Plimus_Product_ID"]);
                                    puPAD.Affiliates_Plimus_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Plimus_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Plimus_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Plimus_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Plimus = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Plimus = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Plimus_Order_Page = "";
                                    puPAD.Affiliates_Plimus_Vendor_ID = "";
                                    puPAD.Affiliates_Plimus_Product_ID = "";
                                    puPAD.Affiliates_Plimus_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Plimus Error. " + ex.Message;
                                    puPAD.Use_Plimus = false;
                                }
                                // The IDs are stored untrimmed, and Trim is applied only for the
                                // flag test. A product ID of " 42 " keeps its spaces in the field
                                // and still enables the affiliate.
                                try
                                {
                                    puPAD.Affiliates_Regnet_Order_Page = Convert.ToString(rwRow["Affiliates_Regnet_Order_Page"]);
                                    puPAD.Affiliates_Regnet_Vendor_ID = Convert.ToString(rwRow["Affiliates_Regnet_Vendor_ID"]);
                                    puPAD.Affiliates_Regnet_Product_ID = Convert.ToString(rwRow["Affiliates_Regnet_Product_ID"]);
                                    puPAD.Affiliates_Regnet_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Regnet_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Regnet_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Regnet_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Regnet = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Regnet = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Regnet_Order_Page = "";
                                    puPAD.Affiliates_Regnet_Vendor_ID = "";
                                    puPAD.Affiliates_Regnet_Product_ID = "";
                                    puPAD.Affiliates_Regnet_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Regnet Error. " + ex.Message;
                                    puPAD.Use_Regnet = false;
                                }
                                // The flag is computed from the row at read time. Later edits to
                                // the stored IDs in puPAD do not change it until the next read.
                                try
                                {
                                    puPAD.Affiliates_Regnow_Order_Page = Convert.ToString(rwRow["Affiliates_Regnow_Order_Page"]);
                                    puPAD.Affiliates_Regnow_Vendor_ID = Convert.ToString(rwRow["Affiliates_Regnow_Vendor_ID"]);
                                    puPAD.Affiliates_Regnow_Product_ID = Convert.ToString(rwRow["Affiliates_Regnow_Product_ID"]);
                                    puPAD.Affiliates_Regnow_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Regnow_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Regnow_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Regnow_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Regnow = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Regnow = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Regnow_Order_Page = "";
                                    puPAD.Affiliates_Regnow_Vendor_ID = "";
                                    puPAD.Affiliates_Regnow_Product_ID = "";
                                    puPAD.Affiliates_Regnow_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Regnow Error. " + ex.Message;
                                    puPAD.Use_Regnow = false;
                                }
                                // Each block's message names its affiliate and ends with the
                                // exception text, so ERROR_MESSAGE lists affiliate failures in
                                // block order.
                                try
                                {
                                    puPAD.Affiliates_Regsoft_Order_Page = Convert.ToString(rwRow["Affiliates_Regsoft_Order_Page"]);
                                    puPAD.Affiliates_Regsoft_Vendor_ID = Convert.ToString(rwRow["Affiliates_Regsoft_Vendor_ID"]);
                                    puPAD.Affiliates_Regsoft_Product_ID = Convert.ToString(rwRow["Affiliates_Regsoft_Product_ID"]);
                                    puPAD.Affiliates_Regsoft_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Regsoft_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Regsoft_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Regsoft_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Regsoft = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Regsoft = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Regsoft_Order_Page = "";
                                    puPAD.Affiliates_Regsoft_Vendor_ID = "";
                                    puPAD.Affiliates_Regsoft_Product_ID = "";
                                    puPAD.Affiliates_Regsoft_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Regsoft Error. " + ex.Message;
                                    puPAD.Use_Regsoft = false;
                                }

                                // The blocks appear in the same order as the field groups in
                                // struPADContent, so each block can be checked against its four
                                // fields and its flag.
                                try
                                {
                                    puPAD.Affiliates_ShareIt_Order_Page = Convert.ToString(rwRow["Affiliates_ShareIt_Order_Page"]);
                                    puPAD.Affiliates_ShareIt_Vendor_ID = Convert.ToString(rwRow["Affiliates_ShareIt_Vendor_ID"]);
                                    puPAD.Affiliates_ShareIt_Product_ID = Convert.ToString(rwRow["Affiliates_ShareIt_Product_ID"]);
                                    puPAD.Affiliates_ShareIt_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_ShareIt_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_ShareIt_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_ShareIt_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_ShareIt = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_ShareIt = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_ShareIt_Order_Page = "";
                                    puPAD.Affiliates_ShareIt_Vendor_ID = "";
                                    puPAD.Affiliates_ShareIt_Product_ID = "";
                                    puPAD.Affiliates_ShareIt_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates ShareIt Error. " + ex.Message;
                                    puPAD.Use_ShareIt = false;
                                }
                                // An ID column that is present but holds DBNull or spaces leaves
                                // the block successful. No message is appended, the fields hold
                                // empty or whitespace text, and only the flag reports the
                                // affiliate as unused.
                                try
                                {
                                    puPAD.Affiliates_Shareasale_Order_Page = Convert.ToString(rwRow["Affiliates_Shareasale_Order_Page"]);
                                    puPAD.Affiliates_Shareasale_Vendor_ID = Convert.ToString(rwRow["Affiliates_Shareasale_Vendor_ID"]);
                                    puPAD.Affiliates_Shareasale_Product_ID = Convert.ToString(rwRow["Affiliates_Shareasale_Product_ID"]);
                                    puPAD.Affiliates_Shareasale_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_Shareasale_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Shareasale_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_Shareasale_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_Shareasale = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_Shareasale = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_Shareasale_Order_Page = "";
                                    puPAD.Affiliates_Shareasale_Vendor_ID = "";
                                    puPAD.Affiliates_Shareasale_Product_ID = "";
                                    puPAD.Affiliates_Shareasale_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates Shareasale Error. " + ex.Message;
                                    puPAD.Use_Shareasale = false;
                                }
                                // Trace: vendor "ab", product "cd" and commission rate "" leave
                                // both IDs non-blank, so the flag is true, and the empty rate is
                                // stored as is.
                                try
                                {
                                    puPAD.Affiliates_SWReg_Order_Page = Convert.ToString(rwRow["Affiliates_SWReg_Order_Page"]);
                                    puPAD.Affiliates_SWReg_Vendor_ID = Convert.ToString(rwRow["Affiliates_SWReg_Vendor_ID"]);
                                    puPAD.Affiliates_SWReg_Product_ID = Convert.ToString(rwRow["Affiliates_SWReg_Product_ID"]);
                                    puPAD.Affiliates_SWReg_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_SWReg_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_SWReg_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_SWReg_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_SWReg = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_SWReg = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_SWReg_Order_Page = "";
                                    puPAD.Affiliates_SWReg_Vendor_ID = "";
                                    puPAD.Affiliates_SWReg_Product_ID = "";
                                    puPAD.Affiliates_SWReg_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates SWReg Error. " + ex.Message;
                                    puPAD.Use_SWReg = false;
                                }
                                // Last block. Once it finishes, Has_Affiliate is set true no
                                // matter how many blocks failed.
                                try
                                {
                                    puPAD.Affiliates_VFree_Order_Page = Convert.ToString(rwRow["Affiliates_VFree_Order_Page"]);
                                    puPAD.Affiliates_VFree_Vendor_ID = Convert.ToString(rwRow["Affiliates_VFree_Vendor_ID"]);
                                    puPAD.Affiliates_VFree_Product_ID = Convert.ToString(rwRow["Affiliates_VFree_Product_ID"]);
                                    puPAD.Affiliates_VFree_Maximum_Commission_Rate = Convert.ToString(rwRow["Affiliates_VFree_Maximum_Commission_Rate"]);
                                    if (string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_VFree_Vendor_ID"]).Trim()) || string.IsNullOrEmpty(Convert.ToString(rwRow["Affiliates_VFree_Product_ID"]).Trim()))
                                    {
                                        puPAD.Use_VFree = false;
                                    }
                                    else
                                    {
                                        puPAD.Use_VFree = true;
                                    }
                                }
                                catch (Exception ex)
                                {
                                    puPAD.Affiliates_VFree_Order_Page = "";
                                    puPAD.Affiliates_VFree_Vendor_ID = "";
                                    puPAD.Affiliates_VFree_Product_ID = "";
                                    puPAD.Affiliates_VFree_Maximum_Commission_Rate = "";
                                    NVar.ERROR_MESSAGE += "Affiliates VFree Error. " + ex.Message;
                                    puPAD.Use_VFree = false;
                                }

                                // Records only that row 0 of the affiliate table was reachable;
                                // success for each affiliate is in its Use_ flag.
                                puPAD.Has_Affiliate = true;
                            }
                            catch (Exception ex)
                            {
                                // Reached when the table exists but row 0 cannot be read, for
                                // example an empty table. Unlike a failure inside one affiliate
                                // block, this clears DATA_READ, which also skips the length
                                // checks.
                                puPAD.Has_Affiliate = false;
                                NVar.DATA_READ = false;
                                NVar.ERROR_MESSAGE += "Affiliates Data Incomplete/Error. " + ex.Message;
                            }
                        }
                        else
                        {
                            // With no affiliate table, the affiliate fields and Use_ flags keep
                            // their previous values, so callers should test Has_Affiliate before
                            // using them.
                            puPAD.Has_Affiliate = false;
                        }
                        // The length checks run only when every counted section succeeded. The
                        // English and program sections therefore both completed, so every checked
                        // field was assigned during this call and is non-null.
                        if (NVar.DATA_READ)
                        {
                            // Limits compare trimmed lengths, so surrounding whitespace does not
                            // count: a 46-character description whose last character is a space
                            // trims to 45 and passes. Every check runs, so several over-limit
                            // fields can be reported together.
                            if (puPAD.Char_Desc_45.Trim().Length > 45)
                            {
                                NVar.ERROR_MESSAGE += "Desc 45 exceeds 45 charecters. ";
                                puPAD.Error_Length = true;
                            }
                            // Example: an 81-character Char_Desc_80 appends one message and sets
                            // Error_Length. The check above is independent, so both can fire in
                            // the same read.
                            if (puPAD.Char_Desc_80.Trim().Length > 80)
                            {
                                NVar.ERROR_MESSAGE += "Desc 80 exceeds 80 charecters. ";
                                puPAD.Error_Length = true;
                            }
                            if (puPAD.Char_Desc_250.Trim().Length > 250)
                            {
                                NVar.ERROR_MESSAGE += "Desc 250 exceeds 250 charecters. ";
                                puPAD.Error_Length = true;
                            }
                            if (puPAD.Char_Desc_450.Trim().Length > 450)
                            {
                                NVar.ERROR_MESSAGE += "Desc 450 exceeds 450 charecters. ";
                                puPAD.Error_Length = true;
                            }
                            if (puPAD.Char_Desc_2000.Trim().Length > 2000)
                            {
                                NVar.ERROR_MESSAGE += "Desc 2000 exceeds 2000 charecters. ";
                                puPAD.Error_Length = true;
                            }
                            // Checked against 250 characters, the same limit as the expiry summary
                            // and the keywords below.
                            if (puPAD.Program_System_Requirements.Trim().Length > 250)
                            {
                                NVar.ERROR_MESSAGE += "System Requirement exceeds 250 charecters. ";
                                puPAD.Error_Length = true;
                            }
                            // The summary checked here is the one composed in the expiry section.
                            // A long free-text other info plus the generated count and date text
                            // can push it past 250 even when each part looks short.
                            if (puPAD.Expire_Information.Trim().Length > 250)
                            {
                                NVar.ERROR_MESSAGE += "Expire Information exceeds 250 charecters. ";
                                puPAD.Error_Length = true;
                            }
                            // Keywords are measured as one string with their separators included,
                            // not one keyword at a time.
                            if (puPAD.Keywords.Trim().Length > 250)
                            {
                                NVar.ERROR_MESSAGE += "Keywords exceeds 250 charecters. ";
                                puPAD.Error_Length = true;
                            }
                            // The prefix goes in front of the whole accumulated message, including
                            // any date or affiliate text appended earlier. Trace: "Keywords
                            // exceeds 250 charecters. " becomes "Data too long: Keywords exceeds
                            // 250 charecters. ". Error_Length does not clear DATA_READ.
                            if (puPAD.Error_Length) { NVar.ERROR_MESSAGE = "Data too long: " + NVar.ERROR_MESSAGE; }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Reached only for exceptions thrown outside the per-section blocks. The
                        // raw exception text is appended without a section label.
                        NVar.DATA_READ = false;
                        NVar.ERROR_MESSAGE += ex.Message;
                    }
                }
                else
                {
                    // A null data set replaces the message outright rather than appending to it.
                    NVar.DATA_READ = false;
                    NVar.ERROR_MESSAGE = "Data Error";
                }
            }



            /// <summary>
            /// The single shared result of the last read. Because struPADContent is a struct held
            /// in a static field, member assignments in 讀全PAD數據集 change this field in place. A copy
            /// taken by a caller is a snapshot that later reads do not update. String fields start
            /// as null until a read assigns them.
            /// </summary>
            public static struPADContent puPAD = new struPADContent();
            /// <summary>
            /// Flat record of every value the reader copies. String fields hold text as stored in
            /// the data set, with no numeric parsing, and bool fields hold flags the reader
            /// derives.
            /// </summary>
            public struct struPADContent
            {
                /// <summary>
                /// From the version table; all three are blanked together when that table cannot be
                /// read.
                /// </summary>
                public string MASTER_PAD_VERSION;
                public string MASTER_PAD_EDITOR;
                public string MASTER_PAD_INFO;
                /// <summary>
                /// The reader requires the company name and website. The address parts default to
                /// empty when their columns are absent.
                /// </summary>
                public string Company_Name;
                public string Address_1;
                public string Address_2;
                public string City_Town;
                public string State_Province;
                public string Zip_Postal_Code;
                public string Country;
                public string Company_WebSite_URL;
                /// <summary>
                /// Author and contact names and emails; the reader treats all six as required
                /// columns.
                /// </summary>
                public string Author_First_Name;
                public string Author_Last_Name;
                public string Author_Email;
                public string Contact_First_Name;
                public string Contact_Last_Name;
                public string Contact_Email;
                /// <summary>
                /// The emails are required, while the four phone numbers default to empty when
                /// their columns are absent.
                /// </summary>
                public string Sales_Email;
                public string Support_Email;
                public string General_Email;
                public string Sales_Phone;
                public string Support_Phone;
                public string General_Phone;
                public string Fax_Phone;
                /// <summary>
                /// Raw text of the release month, day and year, kept even when the date check
                /// fails.
                /// </summary>
                public string Program_Name;
                public string Program_Version;
                public string Program_Release_Month;
                public string Program_Release_Day;
                public string Program_Release_Year;
                /// <summary>
                /// Derived month/day/year text, composed before validation, so it holds even an
                /// invalid date when Error_Date is set.
                /// </summary>
                public string Program_Release_Date;
                /// <summary>
                /// Costs are stored as text; the other-currency pair defaults to empty when its
                /// columns are absent.
                /// </summary>
                public string Program_Cost_Dollars;
                public string Program_Cost_Other_Code;
                public string Program_Cost_Other;
                public string Program_Type;
                public string Program_Release_Status;
                public string Program_Install_Support;
                public string Program_OS_Support;
                public string Program_Language;
                public string Program_Change_Info;
                public string Program_Specific_Category;
                public string Program_Category_Class;
                /// <summary>
                /// Held to 250 trimmed characters by the length checks.
                /// </summary>
                public string Program_System_Requirements;
                /// <summary>
                /// Three size representations copied as text; the reader does not check that they
                /// agree.
                /// </summary>
                public string File_Size_Bytes;
                public string File_Size_K;
                public string File_Size_MB;
                /// <summary>
                /// Holds text such as "Y" or "N", not a bool. "N" is used when the column is absent
                /// or the expiry section fails.
                /// </summary>
                public string Has_Expire_Info;
                public string Expire_Count;
                public string Expire_Based_On;
                public string Expire_Other_Info;
                public string Expire_Month;
                public string Expire_Day;
                public string Expire_Year;
                /// <summary>
                /// Derived month/day/year text, never validated.
                /// </summary>
                public string Expire_Date;
                /// <summary>
                /// Summary built from the expiry fields, empty when no expiry trigger is present
                /// and held to 250 trimmed characters.
                /// </summary>
                public string Expire_Information;
                /// <summary>
                /// Keywords and the five descriptions below. The number in each description name is
                /// the maximum trimmed length the reader accepts; keywords are held to 250.
                /// </summary>
                public string Keywords;
                public string Char_Desc_45;
                public string Char_Desc_80;
                public string Char_Desc_250;
                public string Char_Desc_450;
                public string Char_Desc_2000;
                /// <summary>
                /// All five application URLs are required columns, copied without URL checking.
                /// </summary>
                public string Application_Info_URL;
                public string Application_Order_URL;
                public string Application_Screenshot_URL;
                public string Application_Icon_URL;
                public string Application_XML_File_URL;
                /// <summary>
                /// Only the primary download URL is required; the other three default to empty.
                /// </summary>
                public string Primary_Download_URL;
                public string Secondary_Download_URL;
                public string Additional_Download_URL_1;
                public string Additional_Download_URL_2;
                /// <summary>
                /// Optional permission texts, empty when their columns are absent.
                /// </summary>
                public string Distribution_Permissions;
                public string EULA;
                public string Affiliates_FORM;
                public string Affiliates_VERSION;
                public string Affiliates_URL;
                public string Affiliates_Information_Page;
                /// <summary>
                /// Each affiliate has four text fields: order page, vendor ID, product ID and
                /// maximum commission rate. A failed read of any one clears all four.
                /// </summary>
                public string Affiliates_Avangate_Order_Page;
                public string Affiliates_Avangate_Vendor_ID;
                public string Affiliates_Avangate_Product_ID;
                public string Affiliates_Avangate_Maximum_Commission_Rate;
                public string Affiliates_BMTMicro_Order_Page;
                public string Affiliates_BMTMicro_Vendor_ID;
                public string Affiliates_BMTMicro_Product_ID;
                public string Affiliates_BMTMicro_Maximum_Commission_Rate;
                public string Affiliates_Cleverbridge_Order_Page;
                public string Affiliates_Cleverbridge_Vendor_ID;
                public string Affiliates_Cleverbridge_Product_ID;
                public string Affiliates_Cleverbridge_Maximum_Commission_Rate;
                public string Affiliates_clixGalore_Order_Page;
                public string Affiliates_clixGalore_Vendor_ID;
                public string Affiliates_clixGalore_Product_ID;
                public string Affiliates_clixGalore_Maximum_Commission_Rate;
                public string Affiliates_CommissionJunction_Order_Page;
                public string Affiliates_CommissionJunction_Vendor_ID;
                public string Affiliates_CommissionJunction_Product_ID;
                public string Affiliates_CommissionJunction_Maximum_Commission_Rate;
                public string Affiliates_DigiBuy_Order_Page;
                public string Affiliates_DigiBuy_Vendor_ID;
                public string Affiliates_DigiBuy_Product_ID;
                public string Affiliates_DigiBuy_Maximum_Commission_Rate;
                public string Affiliates_DigitalCandle_Order_Page;
                public string Affiliates_DigitalCandle_Vendor_ID;
                public string Affiliates_DigitalCandle_Product_ID;
                public string Affiliates_DigitalCandle_Maximum_Commission_Rate;
                public string Affiliates_Emetrix_Order_Page;
                public string Affiliates_Emetrix_Vendor_ID;
                public string Affiliates_Emetrix_Product_ID;
                public string Affiliates_Emetrix_Maximum_Commission_Rate;
                public string Affiliates_eSellerate_Order_Page;
                public string Affiliates_eSellerate_Vendor_ID;
                public string Affiliates_eSellerate_Product_ID;
                public string Affiliates_eSellerate_Maximum_Commission_Rate;
                public string Affiliates_Kagi_Order_Page;
                public string Affiliates_Kagi_Vendor_ID;
                public string Affiliates_Kagi_Product_ID;
                public string Affiliates_Kagi_Maximum_Commission_Rate;
                public string Affiliates_LinkShare_Order_Page;
                public string Affiliates_LinkShare_Vendor_ID;
                public string Affiliates_LinkShare_Product_ID;
                public string Affiliates_LinkShare_Maximum_Commission_Rate;
                public string Affiliates_NorthStarSol_Order_Page;
                public string Affiliates_NorthStarSol_Vendor_ID;
                public string Affiliates_NorthStarSol_Product_ID;
                public string Affiliates_NorthStarSol_Maximum_Commission_Rate;
                public string Affiliates_OneNetworkDirect_Order_Page;
                public string Affiliates_OneNetworkDirect_Vendor_ID;
                public string Affiliates_OneNetworkDirect_Product_ID;
                public string Affiliates_OneNetworkDirect_Maximum_Commission_Rate;
                public string Affiliates_Order1_Order_Page;
                public string Affiliates_Order1_Vendor_ID;
                public string Affiliates_Order1_Product_ID;
                public string Affiliates_Order1_Maximum_Commission_Rate;
                public string Affiliates_Osolis_Order_Page;
                public string Affiliates_Osolis_Vendor_ID;
                public string Affiliates_Osolis_Product_ID;
                public string Affiliates_Osolis_Maximum_Commission_Rate;
                public string Affiliates_Plimus_Order_Page;
                public string Affiliates_Plimus_Vendor_ID;
                public string Affiliates_Plimus_Product_ID;
                public string Affiliates_Plimus_Maximum_Commission_Rate;
                public string Affiliates_Regnet_Order_Page;
                public string Affiliates_Regnet_Vendor_ID;
                public string Affiliates_Regnet_Product_ID;
                public string Affiliates_Regnet_Maximum_Commission_Rate;
                public string Affiliates_Regnow_Order_Page;
                public string Affiliates_Regnow_Vendor_ID;
                public string Affiliates_Regnow_Product_ID;
                public string Affiliates_Regnow_Maximum_Commission_Rate;
                public string Affiliates_Regsoft_Order_Page;
                public string Affiliates_Regsoft_Vendor_ID;
                public string Affiliates_Regsoft_Product_ID;
                public string Affiliates_Regsoft_Maximum_Commission_Rate;
                public string Affiliates_ShareIt_Order_Page;
                public string Affiliates_ShareIt_Vendor_ID;
                public string Affiliates_ShareIt_Product_ID;
                public string Affiliates_ShareIt_Maximum_Commission_Rate;
                public string Affiliates_Shareasale_Order_Page;
                public string Affiliates_Shareasale_Vendor_ID;
                public string Affiliates_Shareasale_Product_ID;
                public string Affiliates_Shareasale_Maximum_Commission_Rate;
                public string Affiliates_SWReg_Order_Page;
                public string Affiliates_SWReg_Vendor_ID;
                public string Affiliates_SWReg_Product_ID;
                public string Affiliates_SWReg_Maximum_Commission_Rate;
                public string Affiliates_VFree_Order_Page;
                public string Affiliates_VFree_Vendor_ID;
                public string Affiliates_VFree_Product_ID;
                public string Affiliates_VFree_Maximum_Commission_Rate;
                public bool Has_PADRing;
                public bool Has_PADMap;
                /// <summary>
                /// Set from whether the data set contains the table named in the reader's check,
                /// not from any row data.
                /// </summary>
                public bool By_Robosoft;
                /// <summary>
                /// True when the affiliate table exists and its first row could be read, even if
                /// individual affiliate blocks failed.
                /// </summary>
                public bool Has_Affiliate;
                /// <summary>
                /// Raised only by failures in the company, contact, program, file, description,
                /// application URL or download URL sections.
                /// </summary>
                public bool Missing_Critical_Information;
                /// <summary>
                /// Set for a non-numeric release-date part, a month outside 1–12 or a day outside
                /// 1–31.
                /// </summary>
                public bool Error_Date;
                /// <summary>
                /// Reset to false at the start of each read, together with the other error flags.
                /// </summary>
                public bool Error_Number;
                /// <summary>
                /// Set when any length check fails; it also triggers the "Data too long: " prefix
                /// on ERROR_MESSAGE.
                /// </summary>
                public bool Error_Length;
                /// <summary>
                /// One flag per affiliate, true only when both its vendor and product IDs are
                /// non-blank after trimming.
                /// </summary>
                public bool Use_Avangate;
                public bool Use_BMTMicro;
                public bool Use_Cleverbridge;
                public bool Use_clixGalore;
                public bool Use_CommissionJunction;
                public bool Use_DigiBuy;
                public bool Use_DigitalCandle;
                public bool Use_Emetrix;
                public bool Use_eSellerate;
                public bool Use_Kagi;
                public bool Use_LinkShare;
                public bool Use_NorthStarSol;
                public bool Use_OneNetworkDirect;
                public bool Use_Order1;
                public bool Use_Osolis;
                public bool Use_Plimus;
                public bool Use_Regnet;
                public bool Use_Regnow;
                public bool Use_Regsoft;
                public bool Use_ShareIt;
                public bool Use_Shareasale;
                public bool Use_SWReg;
                public bool Use_VShare;
                public bool Use_VFree;
                public bool Use_Yaskifo;
                public string PADmap_Location;
                public string ASP_FORM;
                public string ASP_Member;
                public string ASP_Member_Number;
            }

        }
    }
