/*
 * Static helpers for a desktop business application. They count module licence flags in the shared
 * configuration hashtable to build product and module descriptions. They also maintain the
 * DBVersion, Form, Report, HelpTip, Language, Translate and Device tables by building SQL text and
 * passing it to the NSQL read and write calls. Other helpers translate interface text against
 * cached tables and build pipe-separated print layout strings for report objects. A typical write
 * method sets a popup title, resets NVar.SUCCESS to false, validates its arguments and shows an
 * error box on failure, and otherwise builds an INSERT, UPDATE or DELETE with single quotes in
 * text doubled. Read methods clear their shared output fields and NVar.DATA_READ, then fill them
 * only when the read sets SUCCESS.
 */
using CalvaFen;
using ObvoVikControl;
using System;
using System.Data;
using System.Text; //Required for text string builder
using System.IO; //Required for input and output file
using System.Collections; //Required for hash table
using System.Windows.Forms;

namespace Eagle2CSClass
{
    /// <summary>
    /// The class keeps no fields of its own; inputs and outputs pass through shared fields on EVar
    /// and NVar. Each call can overwrite EVar.sPopTitle and EVar.selQuery, and so can a nested
    /// call: 取設備證, for one, sets its own title. Read those shared values straight after the call
    /// that produced them, before calling anything else here.
    /// </summary>
    public static class ESystem
    {
        #region Body

        /// <summary>
        /// Counts how many of the six licence flags in NVar.CONFIG_HASHTABLE convert to true and
        /// picks a name string from that count. It also writes the "Single Module" configuration
        /// key as a side effect. Convert.ToBoolean on a missing key gets null, which converts to
        /// false, so an absent flag counts as unlicensed. countPS and countTM are incremented but
        /// play no part in the result.
        /// </summary>
        public static string 取程式名稱()
        {
            int count = 0;
            int countPS = 0;
            int countTM = 0;
            string sName = "";

            // The six checks run in a fixed order and each one that passes overwrites sName. With
            // several flags set, sName ends up holding the last one checked, but sName is only
            // returned when exactly one flag is set.
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["PurchasingLic"]))
            {
                count += 1;
                countPS += 1;
                sName = "Purchasing 2";
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InvoicingLic"]))
            {
                count += 1;
                countPS += 1;
                sName = "Invoicing 2";
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InventoryLic"]))
            {
                count += 1;
                countTM += 1;
                sName = "Inventory 2";
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ProductSaleLic"]))
            {
                count += 1;
                countPS += 1;
                sName = "Product Sale 2";
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["FinanceToolLic"]))
            {
                count += 1;
                countTM += 1;
                sName = "Finance Tool 2";
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ContactLic"]))
            {
                count += 1;
                countTM += 1;
                sName = "Contact 2";
            };

            // With exactly one licensed module the result is a fixed prefix plus sName. For
            // example, if only InventoryLic is true, the result is the prefix plus "Inventory 2",
            // and "Single Module" is stored as "True".
            if (count == 1)
            {
                ESystem.維散列表_結構("Single Module", "True");
                return "NBL " + sName;
            }
            else
            {
                // Every count other than 1 records "False", and that includes zero modules.
                ESystem.維散列表_結構("Single Module", "False");
                // Only counts 3, 4 and 5 can give a narrower suite name. Counts 0, 2 and 6 fall to
                // the default general suite name.
                switch (count)
                {
                    case 3:
                        // Count 3 gives the narrower name only when the three set flags are
                        // Inventory, Finance Tool and Contact. For example, Purchasing, Invoicing
                        // and Inventory gives the general name. The single & makes all three
                        // lookups run.
                        if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InventoryLic"]) & Convert.ToBoolean(NVar.CONFIG_HASHTABLE["FinanceToolLic"]) & Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ContactLic"]))
                        {
                            return "NBL Inventory Suite 2";
                        }
                        else
                        {
                            return "NBL Business Suite 2";
                        };
                    case 4:
                        // With count 4 and both Invoicing and Product Sale off, the four set flags
                        // must be Purchasing, Inventory, Finance Tool and Contact.
                        if (!Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InvoicingLic"]) & !Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ProductSaleLic"]))
                        {
                            return "NBL Purchasing Suite 2";
                        }
                        else
                        {
                            return "NBL Business Suite 2";
                        };
                    case 5:
                        // With count 5 and Purchasing off, the five set flags are every module
                        // except Purchasing.
                        if (!Convert.ToBoolean(NVar.CONFIG_HASHTABLE["PurchasingLic"]))
                        {
                            return "NBL Invoicing Suite 2";
                        }
                        else
                        {
                            return "NBL Business Suite 2";
                        };
                    default:
                        return "NBL Business Suite 2";
                }
            };
        }

        /// <summary>
        /// Counts licensed modules the same way as 取程式名稱, but every assignment and every return
        /// uses 9. The result is therefore 9 for every combination of flags, including none set.
        /// </summary>
        public static int 取程式產品證()
        {
            int count = 0;
            int countPS = 0;
            int countTM = 0;
            int piProductID = 9;

            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["PurchasingLic"]))
            {
                count += 1;
                countPS += 1;
                piProductID = 9;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InvoicingLic"]))
            {
                count += 1;
                countPS += 1;
                piProductID = 9;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InventoryLic"]))
            {
                count += 1;
                countTM += 1;
                piProductID = 9;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ProductSaleLic"]))
            {
                count += 1;
                countPS += 1;
                piProductID = 9;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["FinanceToolLic"]))
            {
                count += 1;
                countTM += 1;
                piProductID = 9;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ContactLic"]))
            {
                count += 1;
                countTM += 1;
                piProductID = 9;
            };

            if (count == 1)
            {
                return piProductID;
            }
            else
            {
                return 9;
            };
        }

        /// <summary>
        /// Builds a readable list of licensed modules from two groups of three. countPS counts
        /// Purchasing, Invoicing and Product Sale; countTM counts Inventory, Finance Tool and
        /// Contact. A full group is written as its fixed three-part text, and a partial group joins
        /// its set members with " &amp; ". The two groups are joined with " with " only when both
        /// have members. For example, Purchasing, Invoicing and Contact gives "Purchasing &amp;
        /// Invoicing with Contact".
        /// </summary>
        public static string 取程式詳情()
        {
            int count = 0;
            int countPS = 0;
            int countTM = 0;
            string sName = null, sModuleName = null;

            sName = "";
            sModuleName = "";

            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["PurchasingLic"]))
            {
                count += 1;
                countPS += 1;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InvoicingLic"]))
            {
                count += 1;
                countPS += 1;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ProductSaleLic"]))
            {
                count += 1;
                countPS += 1;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InventoryLic"]))
            {
                count += 1;
                countTM += 1;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["FinanceToolLic"]))
            {
                count += 1;
                countTM += 1;
            };
            if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ContactLic"]))
            {
                count += 1;
                countTM += 1;
            };

            // Each counter can reach at most 3, so both above 2 means all six flags are set, and a
            // fixed phrase is returned at once.
            if (countPS > 2 && countTM > 2)
            {
                return "All 6 modules";
            }
            else
            {
                // countPS above 2 means the whole first group is licensed, so the fixed text
                // replaces the member-by-member join.
                if (countPS > 2)
                {
                    sName = "Purchasing, Invoicing & Product Sale";
                }
                else
                {
                    if (countPS >= 1)
                    {
                        // Purchasing is checked first, so when it is set it always leads the first
                        // group's text.
                        if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["PurchasingLic"]))
                        {
                            sName = "Purchasing";
                        };
                        if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InvoicingLic"]))
                        {
                            // The emptiness test chooses between starting the text and appending
                            // with " & ", so the joined text never begins with a separator. For
                            // example, Invoicing alone gives "Invoicing", and Purchasing plus
                            // Invoicing gives "Purchasing & Invoicing".
                            if (string.IsNullOrWhiteSpace(sName))
                            {
                                sName = "Invoicing";
                            }
                            else
                            {
                                sName = sName + " & Invoicing";
                            }
                        };
                        if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ProductSaleLic"]))
                        {
                            if (string.IsNullOrWhiteSpace(sName))
                            {
                                sName = "Product Sale";
                            }
                            else
                            {
                                sName = sName + " & Product Sale";
                            }
                        };
                    }
                    else
                    {
                        // No member of the first group is set, so its part stays empty and later
                        // concatenation adds nothing for it.
                        sName = "";
                    }
                };
                if (countTM > 2)
                {
                    // Same rule for the second group: all three set gives the fixed text.
                    sModuleName = "Inventory, Finance Tool & Contact";
                }
                else
                {
                    if (countTM >= 1)
                    {
                        // Inventory is checked first in the second group, so sModuleName is still
                        // empty here and Inventory always starts that group's text.
                        if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["InventoryLic"]))
                        {
                            if (string.IsNullOrWhiteSpace(sModuleName))
                            {
                                sModuleName = "Inventory";
                            }
                        };
                        if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["FinanceToolLic"]))
                        {
                            if (string.IsNullOrWhiteSpace(sModuleName))
                            {
                                sModuleName = "Finance Tool";
                            }
                            else
                            {
                                sModuleName = sModuleName + " & Finance Tool";
                            }
                        };
                        // Contact is checked last, so it always ends the second group's text. For
                        // example, Finance Tool plus Contact gives "Finance Tool & Contact".
                        if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["ContactLic"]))
                        {
                            if (string.IsNullOrWhiteSpace(sModuleName))
                            {
                                sModuleName = "Contact";
                            }
                            else
                            {
                                sModuleName = sModuleName + " & Contact";
                            }
                        }
                    }
                    else
                    {
                        sModuleName = "";
                    }
                };
                // With no flags set the method returns a fixed phrase instead of an empty string.
                if (countPS == 0 && countTM == 0)
                {
                    return "No module";
                }
                else
                {
                    // When one group is empty its text is "", so plain concatenation returns the
                    // other group alone. For example, only Contact set gives "Contact", with no "
                    // with ".
                    if (countPS == 0 || countTM == 0)
                    {
                        return sName + sModuleName;
                    }
                    else
                    {
                        // Both groups have members here, so neither side of " with " is empty.
                        return sName + " with " + sModuleName;
                    }
                }
            }
        }

        /// <summary>
        /// Overwrites Major, Minor and Build in DBVersion with the given numbers. Major must be
        /// above zero and Minor and Build at least zero; otherwise an error box is shown and
        /// nothing is written. The UPDATE has no WHERE clause, so every DBVersion row receives the
        /// same three values.
        /// </summary>
        public static void 改資料庫版本(int iMajor, int iMinor, int iBuild, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Correct DBVersion";

            // Reset before validation, so the error-box path leaves SUCCESS false for the caller.
            NVar.SUCCESS = false;

            if (iMajor > 0 && iMinor >= 0 && iBuild >= 0)
            {
                StringBuilder InsertSQL = new StringBuilder();
                InsertSQL.Append("UPDATE DBVersion SET ");
                // The numbers are written as quoted literals. For example, (2, 1, 0) builds SET
                // Major='2', Minor='1', Build='0'.
                InsertSQL.Append("Major='" + iMajor.ToString() + "', ");
                InsertSQL.Append("Minor='" + iMinor.ToString() + "', ");
                InsertSQL.Append("Build='" + iBuild.ToString() + "' ");

                // ePopMessage is passed through to the write call, so the caller controls the
                // popup behaviour of this write.
                NSQL.寫(Convert.ToString(InsertSQL), EVar.sPopTitle, ePopMessage);
            }
            else {
                // The title goes through 譯句子 and the word "Version" through 譯整段句子, so both follow
                // the cached translation table.
                System.Windows.Forms.MessageBox.Show(譯整段句子("Version") + " MUST NOT zero.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            };
        }

        /// <summary>
        /// Sets InstallDate only on DBVersion rows whose InstallDate still equals the literal in
        /// the WHERE clause. A date already written is therefore not overwritten, and calls after
        /// the first change nothing. yInstallDate.Date drops the time part before formatting.
        /// </summary>
        public static void 改資料庫版本_安裝日(DateTime yInstallDate, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            NVar.SUCCESS = false;

            EVar.selQuery = "UPDATE DBVersion SET InstallDate='" + yInstallDate.Date.ToString("yyy-MM-dd") + "' WHERE InstallDate='2010-01-01' ";
            NSQL.寫(EVar.selQuery, "Correct DBVersion Install Date", ePopMessage);
        }

        /// <summary>
        /// Reads the first DBVersion row and joins Major, Minor and Build with dots; for example,
        /// 2, 1 and 0 give "2.1.0". The NVar.SQL_TOP and SQL_LIMIT fragments go before the column
        /// list and after the table name to restrict the read to one row.
        /// </summary>
        public static string 取資料庫版本()
        {
            EVar.sPopTitle = "DB Version";

            EVar.selQuery = "SELECT " + NVar.SQL_TOP + " Major, Minor, Build FROM DBVersion " + NVar.SQL_LIMIT;
            DataRow drTmp = NSQL.讀數據行(EVar.selQuery, 譯句子(EVar.sPopTitle), NEnum.POP.無);
            // Success is judged by the shared NVar.SUCCESS flag after the read, not by drTmp
            // itself.
            if (NVar.SUCCESS == true)
            {
                return Convert.ToString(drTmp["Major"]) + "." + Convert.ToString(drTmp["Minor"]) + "." + Convert.ToString(drTmp["Build"]);
            }
            else
            {
                // Any read that does not set SUCCESS, including a missing DBVersion table, yields
                // "2.1.0". Passing that value to 更新資料庫 runs its 2.1.0 step.
                return "2.1.0"; //assume it is 2.1.0
            }
        }

        /// <summary>
        /// Runs the database update pass for the version text passed in and keeps a running log in
        /// SetupLog.txt. The existing log text is loaded first, lines are appended as steps finish,
        /// and the finally block saves it back whether or not a step threw. Only the exact text
        /// "2.1.0" runs the version step. Every call then reloads the Form table from Form.xml for
        /// version value 300.
        /// </summary>
        public static void 更新資料庫(string sPresentDBVersion)
        {
            // The log is held in the shared EVar.tSetupLog string while this runs.
            // sbrUpdateFormTableFromXML appends its own failure lines to the same string before
            // finally writes it out.
            EVar.tSetupLog = NFile.開文件檔至字串("SetupLog.txt", NEnum.POP.彈);
            EVar.tSetupLog = EVar.tSetupLog + "\n====================================================";
            EVar.tSetupLog = EVar.tSetupLog + "\nDatabase Update at " + System.DateTime.Now;

            stsStatus frmStatus = new stsStatus();
            // The status window is created before the try block so finally can always close it.
            // SUCCESS stays false unless the try block reaches its end.
            NVar.SUCCESS = false;

            try
            {
                // The comparison is exact string equality, so any other version text, including
                // "2.1.0 " with a space, skips straight to the form reload.
                if (sPresentDBVersion == "2.1.0")
                {
                    frmStatus.Show("Updating to 2.1.0.", "Status");
                    batUpdateTo210();
                    // The local copy is updated so the catch block reports the version reached if
                    // a later step throws.
                    sPresentDBVersion = "2.1.0";
                    EVar.tSetupLog = EVar.tSetupLog + "\nUpdate to 2.1.0 : Success";
                };

                // sbrUpdateFormTableFromXML catches all its own exceptions and only writes log
                // lines. A missing or mismatched Form.xml therefore does not stop SUCCESS from
                // becoming true on the next lines.
                sbrUpdateFormTableFromXML(300); //present Eagle version
                // The task title used by the error boxes is assigned only here, after the form
                // reload. An exception thrown earlier is reported under whatever EVar.sPresentTask
                // held before the call.
                EVar.sPresentTask = "Update to 2.1.0";
                NVar.SUCCESS = true;
                // Both configuration values are read with Convert.ToBoolean, so they must be
                // stored as "True" or "False" text, or be absent.
                if (Convert.ToBoolean(NVar.CONFIG_HASHTABLE["Demo"]) && Convert.ToBoolean(NVar.CONFIG_HASHTABLE["Database Attached"]))
                {
                    System.Windows.Forms.MessageBox.Show("Contain of demo database does not update, it is recommended to transfer the latest demo database.", EVar.sPresentTask);
                };
            }
            catch (Exception err)
            {
                // Exceptions whose message contains "not been initialized" are reported as a
                // missing update file; any other exception shows its own message. Both paths add
                // the current version and the failure text to the log.
                if (err.Message.IndexOf("not been initialized") >= 0)
                {
                    System.Windows.Forms.MessageBox.Show("File required for updating is missing.\n" + "Present database version: " + sPresentDBVersion, EVar.sPresentTask, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show(err.Message + "\n" + "Present database version: " + sPresentDBVersion, EVar.sPresentTask, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                };
                EVar.tSetupLog = EVar.tSetupLog + "\n" + "Database Version : " + sPresentDBVersion;
                EVar.tSetupLog = EVar.tSetupLog + "\n" + EVar.sPresentTask + " : Failed - " + err.Message;
            }
            finally
            {
                // finally runs on success and on failure alike, so the status window always closes
                // and the log is written back, including any failure lines added above.
                frmStatus.Close();
                NFile.存字串至文件檔(EVar.tSetupLog, "SetupLog.txt");
            }
        }

        /// <summary>
        /// The 2.1.0 step writes (2, 1, 0) into DBVersion with the silent popup option, through the
        /// same validation as any other call to 改資料庫版本.
        /// </summary>
        public static void batUpdateTo210()
        {
            改資料庫版本(2, 1, 0, NEnum.POP.無);
        }

        /// <summary>
        /// Loads Form.xml into EVar.dsForm. Only when the data set name is "BSForm_" followed by
        /// iVerValue (300 gives "BSForm_300") does it pass each dtForm row to 維表格, which inserts or
        /// updates one Form row per entry. A name mismatch adds a version-failure line to
        /// EVar.tSetupLog. Any exception, including a missing file, a missing table or column, or a
        /// row that fails to convert, is caught and logged as a missing file. The loop stops at the
        /// first row that throws.
        /// </summary>
        public static void sbrUpdateFormTableFromXML(int iVerValue)
        {
            try
            {
                EVar.dsForm = NFile.開XML檔至數據集("Form.xml", false);
                // The data set name acts as a version stamp: a Form.xml built for a different
                // version value is skipped completely rather than applied row by row.
                if (EVar.dsForm.DataSetName == "BSForm_" + iVerValue.ToString())
                {
                    foreach (DataRow dr in EVar.dsForm.Tables["dtForm"].Rows)
                    {
                        // Each row must carry all twelve columns used here; a missing column or a
                        // non-numeric module value throws and ends the loop. FormName and FormFile
                        // are trimmed before the call, MenuText is not, and 維表格 trims text again
                        // before building SQL. The popup option 彈 is passed to every row write.
                        維表格(Convert.ToInt32(dr["FormTypeID"]), Convert.ToString(dr["FormName"]).Trim(), Convert.ToString(dr["FormFile"]).Trim(), Convert.ToString(dr["MenuText"]), Convert.ToInt32(dr["Purchasing"]), Convert.ToInt32(dr["Invoicing"]), Convert.ToInt32(dr["Inventory"]), Convert.ToInt32(dr["ProductSale"]), Convert.ToInt32(dr["FinanceTool"]), Convert.ToInt32(dr["Contact"]), Convert.ToBoolean(dr["IsGlobal"]), Convert.ToBoolean(dr["HideMenu"]), NEnum.POP.彈);
                    };
                }
                else {
                    EVar.tSetupLog = EVar.tSetupLog + "\n" + "Form Table update : Failed - Form.xml different version";
                };
            }
            catch
            {
                // This catch has no exception variable, so whatever the cause, the log line always
                // reads as a missing file.
                EVar.tSetupLog = EVar.tSetupLog + "\n" + "Form Table update : Failed - Form.xml not found";
            };
        }

        /// <summary>
        /// Insert-or-update for one Form row identified by its name and file. EShare.取證 returns an
        /// ID for the pair, and a negative value leads to an INSERT with a new ID from EShare.取下證;
        /// otherwise an UPDATE on the returned ID is built. The ID used is left in EVar.piFormID. A
        /// blank name or file shows an error box, writes nothing and leaves piFormID at -1.
        /// </summary>
        public static void 維表格(int iFormTypeID, string sFormName, string sFormFile, string sMenuText, int iPurchasing, int iInvoicing, int iInventory, int iProductSale, int iFinanceTool, int iContact, bool bIsGlobal, bool bHideMenu, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Maintain Form";
            // piFormID starts at -1 so the blank-input path leaves a value callers can tell apart
            // from a real ID.
            EVar.piFormID = -1;

            NVar.SUCCESS = false;

            // IsNullOrWhiteSpace guards name and file against null and blank. sMenuText has no
            // such check, and Replace is called on it in the insert branch, so it must not be null
            // there.
            if (!string.IsNullOrWhiteSpace(sFormName) && !string.IsNullOrWhiteSpace(sFormFile))
            {
                StringBuilder InsertSQL = new StringBuilder();

                EVar.piFormID = EShare.取證(EEnum.Table.FORM, sFormName, sFormFile);
                if (EVar.piFormID < 0)
                {
                    // The new ID is fetched only when an insert is needed, so updates never take a
                    // new ID.
                    EVar.piFormID = EShare.取下證(EEnum.Table.FORM);
                    InsertSQL.Append("INSERT INTO Form (FormID, FormTypeID, FormName, FormFile, MenuText, Purchasing, Invoicing, Inventory, ProductSale, FinanceTool, Contact, IsGlobal, HideMenu) VALUES ");
                    InsertSQL.Append("('" + EVar.piFormID.ToString() + "', ");
                    InsertSQL.Append("'" + iFormTypeID.ToString() + "', ");
                    // NVar.SQL_N supplies the opening quote (with whatever prefix it carries), and
                    // the closing quote is appended here. Quotes inside the text are doubled
                    // first, so it's becomes it''s, and the text is then trimmed.
                    InsertSQL.Append(NVar.SQL_N + sFormName.Replace("'", "''").Trim() + "', ");
                    InsertSQL.Append(NVar.SQL_N + sFormFile.Replace("'", "''").Trim() + "', ");
                    InsertSQL.Append(NVar.SQL_N + sMenuText.Replace("'", "''").Trim() + "', ");
                    InsertSQL.Append("'" + iPurchasing.ToString() + "', ");
                    InsertSQL.Append("'" + iInvoicing.ToString() + "', ");
                    InsertSQL.Append("'" + iInventory.ToString() + "', ");
                    InsertSQL.Append("'" + iProductSale.ToString() + "', ");
                    InsertSQL.Append("'" + iFinanceTool.ToString() + "', ");
                    InsertSQL.Append("'" + iContact.ToString() + "', ");
                    // Booleans are converted by NConvert.翻是否為一零 and quoted like the other values.
                    InsertSQL.Append("'" + NConvert.翻是否為一零(bIsGlobal) + "', ");
                    InsertSQL.Append("'" + NConvert.翻是否為一零(bHideMenu) + "')");
                }
                else
                {
                    // The update branch rewrites every column except MenuText. A menu label
                    // changed with 改表格_菜單 therefore survives a later reload from Form.xml, but a
                    // new MenuText in Form.xml does not reach an existing row.
                    InsertSQL.Append("UPDATE Form SET ");
                    InsertSQL.Append("FormTypeID='" + iFormTypeID.ToString() + "', ");
                    InsertSQL.Append("FormName=" + NVar.SQL_N + sFormName.Replace("'", "''").Trim() + "', ");
                    InsertSQL.Append("FormFile=" + NVar.SQL_N + sFormFile.Replace("'", "''").Trim() + "', ");
                    InsertSQL.Append("Purchasing='" + iPurchasing.ToString() + "', ");
                    InsertSQL.Append("Invoicing='" + iInvoicing.ToString() + "', ");
                    InsertSQL.Append("Inventory='" + iInventory.ToString() + "', ");
                    InsertSQL.Append("ProductSale='" + iProductSale.ToString() + "', ");
                    InsertSQL.Append("FinanceTool='" + iFinanceTool.ToString() + "', ");
                    InsertSQL.Append("Contact='" + iContact.ToString() + "', ");
                    InsertSQL.Append("IsGlobal='" + NConvert.翻是否為一零(bIsGlobal) + "', ");
                    InsertSQL.Append("HideMenu='" + NConvert.翻是否為一零(bHideMenu) + "' ");
                    // The WHERE clause uses the ID found by the lookup, so the row matched by name
                    // and file is the one updated.
                    InsertSQL.Append("WHERE FormID=" + EVar.piFormID.ToString());
                }
                NSQL.寫(Convert.ToString(InsertSQL), EVar.sPopTitle, ePopMessage);
            }
            else {
                // Shown whatever ePopMessage is; only the validation path ignores the caller's
                // popup choice.
                System.Windows.Forms.MessageBox.Show(譯整段句子("Form Name") + " and " + 譯整段句子("Form File") + " MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Insert-only version of 維表格: an existing name and file pair is refused with an error box
        /// instead of updated. On return EVar.piFormID holds the new ID after a successful insert,
        /// -1 after a failed insert, the existing ID when the pair already exists, and 0 when name
        /// or file is blank. sFormName and sFormFile must not be null, because Trim is called on
        /// them directly.
        /// </summary>
        public static void 增表格(int iFormTypeID, string sFormName, string sFormFile, string sMenuText, int iPurchasing, int iInvoicing, int iInventory, int iProductSale, int iFinanceTool, int iContact, bool bIsGlobal, bool bHideMenu, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Add Form";
            EVar.piFormID = -1;

            NVar.SUCCESS = false;

            if (sFormName.Trim() != "" && sFormFile.Trim() != "")
            {
                // A non-negative result means the pair already exists; that ID stays in piFormID
                // when the method returns through the error branch.
                EVar.piFormID = EShare.取證(EEnum.Table.FORM, sFormName, sFormFile);
                if (EVar.piFormID < 0)
                {
                    EVar.piFormID = EShare.取下證(EEnum.Table.FORM);
                    StringBuilder InsertSQL = new StringBuilder();
                    InsertSQL.Append("INSERT INTO Form (FormID, FormTypeID, FormName, FormFile, MenuText, Purchasing, Invoicing, Inventory, ProductSale, FinanceTool, Contact, IsGlobal, HideMenu) VALUES ");
                    InsertSQL.Append("('" + EVar.piFormID.ToString() + "', ");
                    InsertSQL.Append("'" + iFormTypeID.ToString() + "', ");
                    InsertSQL.Append(NVar.SQL_N + sFormName.Replace("'", "''").Trim() + "', ");
                    InsertSQL.Append(NVar.SQL_N + sFormFile.Replace("'", "''").Trim() + "', ");
                    InsertSQL.Append(NVar.SQL_N + sMenuText.Replace("'", "''").Trim() + "', ");
                    InsertSQL.Append("'" + iPurchasing.ToString() + "', ");
                    InsertSQL.Append("'" + iInvoicing.ToString() + "', ");
                    InsertSQL.Append("'" + iInventory.ToString() + "', ");
                    InsertSQL.Append("'" + iProductSale.ToString() + "', ");
                    InsertSQL.Append("'" + iFinanceTool.ToString() + "', ");
                    InsertSQL.Append("'" + iContact.ToString() + "', ");
                    InsertSQL.Append("'" + NConvert.翻是否為一零(bIsGlobal) + "', ");
                    InsertSQL.Append("'" + NConvert.翻是否為一零(bHideMenu) + "')");

                    NSQL.寫(Convert.ToString(InsertSQL), EVar.sPopTitle, ePopMessage);
                    // A failed write resets piFormID to -1, so callers never receive the ID that
                    // the INSERT did not store.
                    if (NVar.SUCCESS == false)
                    {
                        EVar.piFormID = -1;
                        return;
                    }
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show(譯整段句子("Form") + " '" + sFormName + " - " + sFormFile + "' existed.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                    return;
                }
            }
            else {
                // Blank input sets piFormID to 0, a value distinct from the -1 used for a failed
                // write.
                EVar.piFormID = 0;
                // The blank-input message appears only for the default popup option 無; every other
                // option returns quietly with SUCCESS false and piFormID 0.
                if (ePopMessage == NEnum.POP.無)
                {
                    System.Windows.Forms.MessageBox.Show(譯整段句子("Form Name") + " or " + 譯整段句子("Form File") + " MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                };
            }
        }

        /// <summary>
        /// Rewrites every column of an existing Form row by ID, MenuText included. It needs a
        /// positive ID and a non-blank name and file. Two EShare.查存在 checks follow: the ID must
        /// exist, and the FORM_NAME_FILE check with this ID, name and file must come back false.
        /// Each failing check shows its own error box and returns with SUCCESS false.
        /// </summary>
        public static void 改表格(int iFormID, int iFormTypeID, string sFormName, string sFormFile, string sMenuText, int iPurchasing, int iInvoicing, int iInventory, int iProductSale, int iFinanceTool, int iContact, bool bIsGlobal, bool bHideMenu, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Correct Form";

            NVar.SUCCESS = false;

            if (iFormID > 0 && sFormName.Trim() != "" && sFormFile.Trim() != "")
            {
                // The first check uses only the table and ID and decides between the not-exist
                // message and the duplicate check.
                if (EShare.查存在(EEnum.Table.FORM, iFormID))
                {
                    // The zero and default(DateTime) arguments fill positional parameters that
                    // this check does not vary; the EEnum.Exist.FORM_NAME_FILE value selects which
                    // comparison 查存在 makes.
                    if (!EShare.查存在(EEnum.Table.FORM, iFormID, sFormName, sFormFile, 0, 0, 0, 0, default(DateTime), EEnum.Exist.FORM_NAME_FILE))
                    {
                        StringBuilder UpdateSQL = new StringBuilder();
                        UpdateSQL.Append("UPDATE Form SET ");
                        UpdateSQL.Append("FormTypeID='" + iFormTypeID.ToString() + "', ");
                        UpdateSQL.Append("FormName=" + NVar.SQL_N + sFormName.Replace("'", "''").Trim() + "', ");
                        UpdateSQL.Append("FormFile=" + NVar.SQL_N + sFormFile.Replace("'", "''").Trim() + "', ");
                        UpdateSQL.Append("MenuText=" + NVar.SQL_N + sMenuText.Replace("'", "''").Trim() + "', ");
                        UpdateSQL.Append("Purchasing='" + iPurchasing.ToString() + "', ");
                        UpdateSQL.Append("Invoicing='" + iInvoicing.ToString() + "', ");
                        UpdateSQL.Append("Inventory='" + iInventory.ToString() + "', ");
                        UpdateSQL.Append("ProductSale='" + iProductSale.ToString() + "', ");
                        UpdateSQL.Append("FinanceTool='" + iFinanceTool.ToString() + "', ");
                        UpdateSQL.Append("Contact='" + iContact.ToString() + "', ");
                        UpdateSQL.Append("IsGlobal='" + NConvert.翻是否為一零(bIsGlobal) + "', ");
                        UpdateSQL.Append("HideMenu='" + NConvert.翻是否為一零(bHideMenu) + "' ");
                        // The WHERE clause uses the caller's iFormID, unlike 維表格, which uses the
                        // ID found by name and file.
                        UpdateSQL.Append("WHERE FormID=" + iFormID.ToString());

                        NSQL.寫(Convert.ToString(UpdateSQL), EVar.sPopTitle, ePopMessage);
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(譯整段句子("Form") + " '" + sFormName + " - " + sFormFile + "' existed.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                        return;
                    };
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("FormID NOT exist.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                    return;
                }
            }
            else {
                // Reached for a non-positive ID as well as blank text, with the same message for
                // all three causes.
                System.Windows.Forms.MessageBox.Show(譯整段句子("Form") + " MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Changes only MenuText of one Form row, after the same two checks as 改表格 but with the
        /// MENU_TEXT duplicate comparison. The title is translated once when assigned, so the
        /// message boxes below use it as it is. The write call receives no ePopMessage, so the
        /// caller's popup option does not reach it.
        /// </summary>
        public static void 改表格_菜單(int iFormID, string sMenuText, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Correct Form");

            NVar.SUCCESS = false;

            // The menu text must be non-blank; a "-" value passes this test.
            if (iFormID > 0 && !string.IsNullOrWhiteSpace(sMenuText))
            {
                if (EShare.查存在(EEnum.Table.FORM, iFormID))
                {
                    if (!EShare.查存在(EEnum.Table.FORM, iFormID, sMenuText, "", 0, 0, 0, 0, default(DateTime), EEnum.Exist.MENU_TEXT))
                    {
                        StringBuilder UpdateSQL = new StringBuilder();
                        UpdateSQL.Append("UPDATE Form SET ");
                        // The text is trimmed and its quotes doubled, like the other text columns
                        // written here.
                        UpdateSQL.Append("MenuText= " + NVar.SQL_N + sMenuText.Replace("'", "''").Trim() + "' ");
                        UpdateSQL.Append("WHERE FormID=" + iFormID.ToString());

                        NSQL.寫(Convert.ToString(UpdateSQL), EVar.sPopTitle);
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(譯整段句子("Menu Text") + " '" + sMenuText + "' existed.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                        return;
                    };
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("FormID NOT exist.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                    return;
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show(譯整段句子("Menu Text") + " MUST NOT Blank.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Copies FormName into MenuText on every Form row in one UPDATE with no WHERE clause,
        /// undoing all menu label changes at once. There are no argument checks, so the write
        /// always runs.
        /// </summary>
        public static void 改表格_還原菜單(NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Correct Form Reverse Menu Text");

            NVar.SUCCESS = false;

            StringBuilder UpdateSQL = new StringBuilder();
            UpdateSQL.Append("UPDATE Form SET ");
            UpdateSQL.Append("MenuText=FormName ");

            NSQL.寫(Convert.ToString(UpdateSQL), EVar.sPopTitle);
        }

        /// <summary>
        /// Deletes one Form row by ID. Any non-zero ID is accepted, negatives included; only zero
        /// shows the error box.
        /// </summary>
        public static void 刪表格(int iFormID, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Delete Form";

            NVar.SUCCESS = false;

            if (iFormID != 0)
            {
                EVar.selQuery = "DELETE FROM Form WHERE FormID=" + iFormID.ToString();

                NSQL.寫(EVar.selQuery, EVar.sPopTitle, ePopMessage);
            }
            else {
                System.Windows.Forms.MessageBox.Show("FormID MUST NOT Zero.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Returns form files and names ordered by file name. A type of 0 selects every type above
        /// 0, and when bIncludeDesign is false the range narrows to types 1 to 12, since the filter
        /// is above 0 and below 13. Any other value selects exactly that type, and bIncludeDesign
        /// is then ignored.
        /// </summary>
        public static DataSet 選表格檔案(int iFormTypeID, bool bIncludeDesign)
        {
            if (iFormTypeID == 0)
            {
                if (bIncludeDesign)
                {
                    EVar.selQuery = "SELECT FormFile, FormName FROM Form WHERE FormTypeID >0 ORDER BY FormFile ";
                }
                else
                {
                    EVar.selQuery = "SELECT FormFile, FormName FROM Form WHERE FormTypeID >0 AND FormTypeID <13 ORDER BY FormFile ";
                }
            }
            else
            {
                EVar.selQuery = "SELECT FormFile, FormName FROM Form WHERE FormTypeID=" + iFormTypeID.ToString() + " ORDER BY FormFile ";
            };
            // The select title is translated before the call; the query text itself is left in
            // EVar.selQuery.
            return NSQL.選數據集(EVar.selQuery, 譯句子("Select Form"));
        }

        /// <summary>
        /// Inserts a Report row using the caller's ID; no ID is generated here. It runs only when
        /// EShare.查存在 finds neither the ID nor the name and file pair. On a clash, popup options 彈
        /// and Z_彈 set NVar.EXIST true with no message; any other option shows an error box. EXIST
        /// and SUCCESS are reset first so the caller can read both afterwards.
        /// </summary>
        public static void 增報告(int iReportID, int iReportTypeID, string sReportName, string sReportFile, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Add Report");
            // The caller's ID goes into the shared EVar.piReportID before validation, so that
            // field holds it whether or not the insert runs.
            EVar.piReportID = iReportID;

            NVar.EXIST = false;
            NVar.SUCCESS = false;

            if (EVar.piReportID > 0 && !string.IsNullOrWhiteSpace(sReportName) && !string.IsNullOrWhiteSpace(sReportFile))
            {
                // The single & evaluates both existence checks even when the first finds a row.
                // The second passes 0 as the ID so only the name and file are compared.
                if (EShare.查存在(EEnum.Table.REPORT, iReportID) == false & EShare.查存在(EEnum.Table.REPORT, 0, sReportName, sReportFile) == false)
                {
                    StringBuilder InsertSQL = new StringBuilder();
                    InsertSQL.Append("INSERT INTO Report (ReportID, ReportTypeID, ReportName, ReportFile) VALUES ");
                    InsertSQL.Append("('" + EVar.piReportID.ToString() + "', ");
                    InsertSQL.Append("'" + iReportTypeID.ToString() + "', ");
                    InsertSQL.Append(NVar.SQL_N + sReportName.Replace("'", "''").Trim() + "', ");
                    InsertSQL.Append(NVar.SQL_N + sReportFile.Replace("'", "''").Trim() + "')");

                    // The write call receives no ePopMessage; the popup option only affects the
                    // duplicate handling above.
                    NSQL.寫(Convert.ToString(InsertSQL), EVar.sPopTitle);
                }
                else
                {
                    // When EXIST is set silently, SUCCESS stays false, so a caller adding many
                    // reports can skip existing ones without a box for each.
                    if (ePopMessage == NEnum.POP.彈 || ePopMessage == NEnum.POP.Z_彈)
                    {
                        NVar.EXIST = true;
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(譯整段句子("Report Name") + " '" + sReportName + "' and " + 譯整段句子("Report File") + " '" + sReportFile + "' existed.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                        return;
                    };
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show(譯整段句子("Report Name") + " and " + 譯整段句子("Report File") + " MUST NOT Blank.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Updates type, name and file of an existing Report row. It needs a positive ID and a
        /// non-blank name and file; the ID must exist, and the name and file check for that ID must
        /// be false. Failing checks show an error box and return with SUCCESS false.
        /// </summary>
        public static void 改報告(int iReportID, int iReportTypeID, string sReportName, string sReportFile, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Correct Report");

            NVar.SUCCESS = false;

            if (iReportID > 0 && !string.IsNullOrWhiteSpace(sReportName) && !string.IsNullOrWhiteSpace(sReportFile))
            {
                if (EShare.查存在(EEnum.Table.REPORT, iReportID))
                {
                    // Unlike the check in 增報告, this one passes the report's own ID together with
                    // the name and file.
                    if (EShare.查存在(EEnum.Table.REPORT, iReportID, sReportName, sReportFile) == false)
                    {
                        StringBuilder UpdateSQL = new StringBuilder();
                        UpdateSQL.Append("UPDATE Report SET ");
                        UpdateSQL.Append("ReportTypeID='" + iReportTypeID.ToString() + "', ");
                        UpdateSQL.Append("ReportName= " + NVar.SQL_N + sReportName.Replace("'", "''").Trim() + "', ");
                        UpdateSQL.Append("ReportFile= " + NVar.SQL_N + sReportFile.Replace("'", "''").Trim() + "' ");
                        UpdateSQL.Append("WHERE ReportID=" + iReportID.ToString());

                        NSQL.寫(Convert.ToString(UpdateSQL), EVar.sPopTitle);
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(譯整段句子("Report Name") + " '" + sReportName + "' or '" + 譯整段句子("Report File") + " '" + sReportFile + "' existed.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                        return;
                    };
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("ReportID NOT exist.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                    return;
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show(譯整段句子("Report Name") + " and " + 譯整段句子("Report File") + " MUST NOT Blank.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Sets only the ShowReport flag of an existing report by ID. A non-positive ID, negatives
        /// included, shows the zero-ID message.
        /// </summary>
        public static void 改報告_顯示(int iReportID, bool bShowReport, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Correct Report Show");

            NVar.SUCCESS = false;

            if (iReportID > 0)
            {
                if (EShare.查存在(EEnum.Table.REPORT, iReportID))
                {
                    StringBuilder UpdateSQL = new StringBuilder();
                    UpdateSQL.Append("UPDATE Report SET ");
                    // The boolean is converted the same way as the other flag columns before
                    // quoting.
                    UpdateSQL.Append("ShowReport='" + NConvert.翻是否為一零(bShowReport) + "' ");
                    UpdateSQL.Append("WHERE ReportID=" + iReportID.ToString());

                    NSQL.寫(Convert.ToString(UpdateSQL), EVar.sPopTitle);
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("ReportID NOT exist.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                    return;
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show("ReportID MUST NOT Zero.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Moves every Account row from the old report ID to the new one in a single UPDATE. Both
        /// IDs must be positive. The update runs only when EShare.查存在 finds Account rows for the
        /// old ID and the check with both IDs comes back false; otherwise an error box explains
        /// which check failed.
        /// </summary>
        public static void 改戶口_報告碼(int iOldReportID, int iNewReportID, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Correct Account's Report");

            NVar.SUCCESS = false;

            if (iOldReportID > 0 && iNewReportID > 0)
            {
                // The report IDs are passed through the positional parameter slot that the other
                // lookups here use for form or organisation IDs.
                if (EShare.查存在(EEnum.Table.ACCOUNT, 0, "", "", iOldReportID))
                {
                    if (!EShare.查存在(EEnum.Table.ACCOUNT, 0, "", "", iOldReportID, iNewReportID))
                    {
                        StringBuilder UpdateSQL = new StringBuilder();
                        UpdateSQL.Append("UPDATE Account SET ");
                        UpdateSQL.Append("ReportID='" + iNewReportID.ToString() + "' ");
                        // All Account rows with the old ID change at once, with no per-row step.
                        UpdateSQL.Append("WHERE ReportID=" + iOldReportID.ToString());

                        NSQL.寫(Convert.ToString(UpdateSQL), EVar.sPopTitle);
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(譯整段句子("Report") + " existed.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                        return;
                    }
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("ReportID NOT exist.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show("ReportID MUST NOT Zero.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Deletes one Report row by any non-zero ID and shows an error box for zero.
        /// </summary>
        public static void 刪報告(int iReportID, string sReportFile, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Delete Report");

            NVar.SUCCESS = false;

            if (iReportID != 0)
            {
                EVar.selQuery = "DELETE FROM Report WHERE ReportID=" + iReportID.ToString();

                NSQL.寫(EVar.selQuery, EVar.sPopTitle);
            }
            else {
                System.Windows.Forms.MessageBox.Show("ReportID MUST NOT Zero.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Same two-step check and bulk move as 改戶口_報告碼, applied to PrintSetting rows instead of
        /// Account rows.
        /// </summary>
        public static void 改列印設定_報告碼(int iOldReportID, int iNewReportID, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Correct PrintSetting's Report");

            NVar.SUCCESS = false;

            if (iOldReportID > 0 && iNewReportID > 0)
            {
                if (EShare.查存在(EEnum.Table.PRINT_SETTING, 0, "", "", iOldReportID))
                {
                    if (!EShare.查存在(EEnum.Table.PRINT_SETTING, 0, "", "", iOldReportID, iNewReportID))
                    {
                        StringBuilder UpdateSQL = new StringBuilder();
                        UpdateSQL.Append("UPDATE PrintSetting SET ");
                        UpdateSQL.Append("ReportID='" + iNewReportID.ToString() + "' ");
                        UpdateSQL.Append("WHERE ReportID=" + iOldReportID.ToString());

                        NSQL.寫(Convert.ToString(UpdateSQL), EVar.sPopTitle);
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(譯整段句子("Report") + " existed.", EVar.sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                        return;
                    }
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("ReportID NOT exist.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                    return;
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show("ReportID MUST NOT Zero.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Returns the ReportName stored for the ID as one string through NSQL.取字串.
        /// </summary>
        public static string 取報告名稱(int iReportID)
        {
            EVar.selQuery = "SELECT ReportName FROM Report WHERE ReportID=" + iReportID.ToString();

            return NSQL.取字串(EVar.selQuery, 譯句子("Get Report Name"));
        }

        /// <summary>
        /// Finds the ReportID for a file name, trimmed and with quotes doubled. 維散列表_報告物件設定 treats
        /// a result of 0 as no such report.
        /// </summary>
        public static int 取報告證(string sReportFile)
        {
            EVar.selQuery = "SELECT ReportID FROM Report WHERE ReportFile= " + NVar.SQL_N + sReportFile.Replace("'", "''").Trim() + "'";

            return NSQL.取算整數(EVar.selQuery, 譯句子("Get Report ID"));
        }

        /// <summary>
        /// Type 0 lists every report with a non-empty file name; any other value selects that one
        /// type. Both are ordered by file name.
        /// </summary>
        public static DataSet 選報告檔案(int iReportTypeID)
        {
            if (iReportTypeID == 0)
            {
                EVar.selQuery = "SELECT ReportFile, ReportName FROM Report WHERE ReportFile<>'' ORDER BY ReportFile ";
            }
            else
            {
                EVar.selQuery = "SELECT ReportFile, ReportName FROM Report WHERE ReportTypeID=" + iReportTypeID.ToString() + " ORDER BY ReportFile ";
            };
            return NSQL.選數據集(EVar.selQuery, 譯句子("Select Report"));
        }

        /// <summary>
        /// Clears the three EVar report fields and DATA_READ, then fills them only when the read
        /// sets SUCCESS. A failed read therefore leaves type 0 and empty strings, with DATA_READ
        /// false.
        /// </summary>
        public static void 讀報告(int iReportID)
        {
            EVar.piReportTypeID = 0;
            EVar.psReportName = "";
            EVar.psReportFile = "";

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT ReportTypeID, ReportName, ReportFile FROM Report WHERE ReportID= " + iReportID.ToString();
            DataRow drTmp = NSQL.讀數據行(EVar.selQuery, 譯句子("Read Report"));
            if (NVar.SUCCESS == true)
            {
                // ReportTypeID must convert to an integer; a null value in that column makes
                // Convert.ToInt32 throw.
                EVar.piReportTypeID = Convert.ToInt32(drTmp["ReportTypeID"]);
                EVar.psReportName = Convert.ToString(drTmp["ReportName"]);
                EVar.psReportFile = Convert.ToString(drTmp["ReportFile"]);

                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Registers a control for help tips on one form. A control for which 取幫助_共用 returns true
        /// is skipped with SUCCESS left false. Otherwise a HelpTip row for the form and control is
        /// inserted when EShare.查存在 finds none, or its HelpUsed flag is set to 1 when one exists.
        /// The insert sets only FormID and ControlName.
        /// </summary>
        public static void 維幫助_控制(int iFormID, string sControlName, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Maintain HelpTip's Control");

            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sControlName))
            {
                // The check reads the Language table, not HelpTip, so the skip rule is decided by
                // the Language row for this control name.
                if (取幫助_共用(sControlName) == true)
                {
                    return;
                }
                else
                {
                    StringBuilder SQLstring = new StringBuilder();

                    // The control name goes in the name slot and the form ID in the positional ID
                    // slot also used by the report and translation lookups.
                    if (EShare.查存在(EEnum.Table.HELPTIP, 0, sControlName, "", iFormID) == false)
                    {
                        SQLstring.Append("INSERT INTO HelpTip (FormID, ControlName) VALUES ");
                        SQLstring.Append("('" + iFormID.ToString() + "', ");
                        SQLstring.Append(NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "')");
                    }
                    else
                    {
                        SQLstring.Append("UPDATE HelpTip SET ");
                        SQLstring.Append("HelpUsed='1' ");
                        SQLstring.Append("WHERE ControlName= " + NVar.SQL_N + sControlName.Replace("'", "''") + "' AND FormID=" + iFormID.ToString());
                    }

                    NSQL.寫(Convert.ToString(SQLstring), EVar.sPopTitle);
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show(譯整段句子("Control Name") + " MUST NOT Blank.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Like 維幫助_控制 but also stores title, note and the CommonHelp flag. An update rewrites
        /// those three and sets HelpUsed to 1. sHelpTitle and sHelpNote must not be null, because
        /// Replace is called on them.
        /// </summary>
        public static void 維幫助_內容(int iFormID, string sControlName, string sHelpTitle, string sHelpNote, bool bCommonHelp, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Maintain HelpTip's Detail");

            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sControlName))
            {
                if (取幫助_共用(sControlName) == true)
                {
                    return;
                }
                else
                {
                    StringBuilder SQLstring = new StringBuilder();

                    if (EShare.查存在(EEnum.Table.HELPTIP, 0, sControlName, "", iFormID) == false)
                    {
                        SQLstring.Append("INSERT INTO HelpTip (FormID, ControlName, HelpTitle, HelpNote, CommonHelp) VALUES ");
                        SQLstring.Append("('" + iFormID.ToString() + "', ");
                        SQLstring.Append(NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "', ");
                        SQLstring.Append(NVar.SQL_N + sHelpTitle.Replace("'", "''").Trim() + "', ");
                        SQLstring.Append(NVar.SQL_N + sHelpNote.Replace("'", "''").Trim() + "', ");
                        // CommonHelp is converted and quoted like the other boolean columns.
                        SQLstring.Append("'" + NConvert.翻是否為一零(bCommonHelp) + "')");
                    }
                    else
                    {
                        SQLstring.Append("UPDATE HelpTip SET ");
                        SQLstring.Append("HelpTitle= " + NVar.SQL_N + sHelpTitle.Replace("'", "''").Trim() + "', ");
                        SQLstring.Append("HelpNote= " + NVar.SQL_N + sHelpNote.Replace("'", "''").Trim() + "', ");
                        SQLstring.Append("CommonHelp='" + NConvert.翻是否為一零(bCommonHelp) + "', ");
                        SQLstring.Append("HelpUsed='1' ");
                        SQLstring.Append("WHERE ControlName= " + NVar.SQL_N + sControlName.Replace("'", "''") + "' AND FormID=" + iFormID.ToString());
                    }

                    NSQL.寫(Convert.ToString(SQLstring), EVar.sPopTitle);
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show(譯整段句子("Control Name") + " MUST NOT Blank.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Sets HelpUsed on every HelpTip row of one form. Setting it false and then calling 維幫助_控制
        /// or 維幫助_內容 for each control still on the form leaves 0 only on rows whose control was not
        /// seen, and 除幫助_沒使用 deletes those.
        /// </summary>
        public static void 改幫助_使用(int iFormID, bool bHelpUsed, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Correct HelpTip");

            NVar.SUCCESS = false;

            if (iFormID > 0)
            {
                // EShare.查存在 for the form ID decides between the update and the not-exist message;
                // a form with no help rows is reported as not existing.
                if (EShare.查存在(EEnum.Table.HELPTIP, 0, "", "", iFormID))
                {
                    StringBuilder UpdateSQL = new StringBuilder();
                    UpdateSQL.Append("UPDATE HelpTip SET ");
                    UpdateSQL.Append("HelpUsed='" + NConvert.翻是否為一零(bHelpUsed) + "' ");
                    UpdateSQL.Append("WHERE FormID=" + iFormID.ToString());

                    NSQL.寫(Convert.ToString(UpdateSQL), EVar.sPopTitle);
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("FormID NOT exist.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                    return;
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show("FormID MUST NOT Zero.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Deletes help rows with HelpUsed 0, plus rows with FormID 0 that are not common help. The
        /// delete runs only after 查幫助_含沒使用 reports such rows; otherwise a message box says none
        /// exist.
        /// </summary>
        public static void 除幫助_沒使用(NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Delete Form");

            NVar.SUCCESS = false;

            if (查幫助_含沒使用())
            {
                // The condition matches the one in 查幫助_含沒使用 exactly, so that check and this delete
                // act on the same set of rows.
                EVar.selQuery = "DELETE FROM HelpTip WHERE HelpUsed=0 OR (FormID=0 AND CommonHelp=0)";

                NSQL.寫(EVar.selQuery, EVar.sPopTitle);
            }
            else {
                System.Windows.Forms.MessageBox.Show("Unuse Help Tip NOT exist.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Deletes every HelpTip row for the control that is not marked common help, on all forms.
        /// There is no blank check, and sControlName must not be null.
        /// </summary>
        public static void 除幫助_重複通用(string sControlName, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Delete HelpTip");

            NVar.SUCCESS = false;

            EVar.selQuery = "DELETE FROM HelpTip WHERE ControlName= " + NVar.SQL_N + sControlName.Replace("'", "''") + "' AND CommonHelp=0";
            NSQL.寫(EVar.selQuery, EVar.sPopTitle);
        }

        /// <summary>
        /// Returns, as a boolean, the CommonHelp value stored in the Language table for the control
        /// name.
        /// </summary>
        public static bool 取幫助_共用(string sControlName)
        {
            EVar.selQuery = "SELECT CommonHelp FROM Language WHERE ControlName= " + NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "' ";
            return NSQL.取是否(EVar.selQuery, 譯句子("Get Common Help"));
        }

        /// <summary>
        /// Selects rows from the vHelpTip view that have a title or a note. AND binds tighter than
        /// OR, so with a form file the filter reads as (has content AND FormID matches) OR FormID =
        /// 0, and every FormID 0 row is returned whether or not it has content. Without a form
        /// file, rows with content on any form are returned, plus all FormID 0 rows.
        /// </summary>
        public static DataSet 選幫助_有內容(string sFormFile, int iVerValue)
        {
            if (!string.IsNullOrWhiteSpace(sFormFile))
            {
                // The form ID is looked up from the file name through EShare.取證 while the query is
                // built.
                EVar.selQuery = "SELECT FormFile, ControlName, HelpTitle, HelpNote FROM vHelpTip WHERE (HelpTitle<>'' OR HelpNote<>'') AND FormID= " + EShare.取證(EEnum.Table.FORM, sFormFile).ToString() + " OR FormID=0 ";
            }
            else
            {
                EVar.selQuery = "SELECT FormFile, ControlName, HelpTitle, HelpNote FROM vHelpTip WHERE (HelpTitle<>'' OR HelpNote<>'') OR FormID=0 ";
            }

            return NSQL.選數據集(EVar.selQuery, 譯句子("Select Help Tip with content"));
        }

        /// <summary>
        /// Reads title and note for one control on one form into EVar.psHelpTipTitle and
        /// psHelpTipNote, which are cleared first. The form ID comes from EShare.取證 for the file
        /// name, and DATA_READ turns true only on a successful read.
        /// </summary>
        public static void 讀幫助(string sFormFile, string sControlName)
        {
            EVar.psHelpTipTitle = "";
            EVar.psHelpTipNote = "";

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT HelpTitle, HelpNote FROM HelpTip WHERE FormID= " + EShare.取證(EEnum.Table.FORM, sFormFile).ToString() + " AND ControlName= " + NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "' ";
            DataRow drTmp = NSQL.讀數據行(EVar.selQuery, 譯句子("Read Help Tip"));
            if (NVar.SUCCESS == true)
            {
                EVar.psHelpTipTitle = Convert.ToString(drTmp["HelpTitle"]);
                EVar.psHelpTipNote = Convert.ToString(drTmp["HelpNote"]);

                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Loads HelpTip.xml from the working directory into NVar.HELPTIP_DATATABLE, the table 載幫助
        /// searches. After this call the cached table is never null: a missing file or a read error
        /// shows a message box and stores the first table read if there is one, otherwise an empty
        /// table.
        /// </summary>
        public static void 讀幫助XML()
        {
            DataSet objDataSet = new DataSet("Help Tip");
            if (File.Exists("HelpTip.xml"))
            {
                try
                {
                    objDataSet.ReadXml("HelpTip.xml");

                    // A file that parses but yields no tables throws on this index and lands in
                    // the catch, which then stores an empty table.
                    NVar.HELPTIP_DATATABLE = objDataSet.Tables[0];
                }
                catch (Exception err)
                {
                    MessageBox.Show(err.Message);
                    // ReadXml can fail part way, so any first table already loaded is kept instead
                    // of an empty one.
                    NVar.HELPTIP_DATATABLE = objDataSet.Tables.Count > 0 ? objDataSet.Tables[0] : new DataTable("Help Tip");
                }
            }
            else
            {
                MessageBox.Show("Help Tip file is missing.", 譯整段句子("Read Help Tip XML"));
                NVar.HELPTIP_DATATABLE = objDataSet.Tables.Count > 0 ? objDataSet.Tables[0] : new DataTable("Help Tip");
            }
        }

        /// <summary>
        /// Builds tip text from the cached table without touching the database. A row matches when
        /// its FormFile equals sFormFile or is blank, and its ControlName matches exactly. Title
        /// and note are joined with a newline only when both are non-blank; otherwise whichever is
        /// present is returned. With no cached table the result is "".
        /// </summary>
        public static string 載幫助(string sFormFile, string sTipControlName)
        {
            if (NVar.HELPTIP_DATATABLE != null)
            {
                string strHelpTitle = null, strHelpNote = null, strHelpTipNote = null;
                strHelpTitle = "";
                strHelpNote = "";
                strHelpTipNote = "";

                // The loop never stops early, so when a blank-form row and a form-specific row
                // both match, the later one in table order decides the text.
                foreach (DataRow dr in NVar.HELPTIP_DATATABLE.Rows)
                {

                    // A blank FormFile marks a row that applies to every form, so it can match any
                    // sFormFile.
                    if (Convert.ToString(dr["FormFile"]) == sFormFile || string.IsNullOrWhiteSpace(Convert.ToString(dr["FormFile"])))
                    {
                        if (Convert.ToString(dr["ControlName"]) == sTipControlName)
                        {
                            strHelpTitle = Convert.ToString(dr["HelpTitle"]);
                            strHelpNote = Convert.ToString(dr["HelpNote"]);
                        }
                    };
                };

                // For example, title "Save" and note "Stores the record" give "Save\nStores the
                // record", while title "Save" with an empty note gives just "Save".
                if (!string.IsNullOrWhiteSpace(strHelpTitle) && !string.IsNullOrWhiteSpace(strHelpNote))
                {
                    strHelpTipNote = strHelpTitle + "\n" + strHelpNote;
                }
                else
                {
                    strHelpTipNote = strHelpTitle + strHelpNote;
                }
                return strHelpTipNote;
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// Existence check for the rows 除幫助_沒使用 would delete; the condition matches that DELETE's
        /// WHERE clause exactly.
        /// </summary>
        public static bool 查幫助_含沒使用()
        {
            EVar.selQuery = " FormID FROM HelpTip WHERE HelpUsed=0 OR (FormID=0 AND CommonHelp=0) ";
            return NSQL.查有無(EVar.selQuery, 譯句子("Check Common Help never use"));
        }

        /// <summary>
        /// Records a control's English text in Language, keyed by control name, type and class. A
        /// new key is inserted with the text; an existing key only gets Used set to 1 and keeps its
        /// stored English. Calling 改語言_沒使用 first, then this for every control found, then 除語言_沒使用
        /// deletes the rows whose control was not seen again.
        /// </summary>
        public static void 維語言_英文(string sControlName, string sControlType, string sClassName, string sEnglish, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Maintain Language");

            NVar.SUCCESS = false;

            // Name, type and class must be non-blank; sEnglish is not checked here, but Replace is
            // called on it when inserting, so it must not be null.
            if (!string.IsNullOrWhiteSpace(sControlName) && !string.IsNullOrWhiteSpace(sControlType) && !string.IsNullOrWhiteSpace(sClassName))
            {

                StringBuilder SQLstring = new StringBuilder();
                // 查語言_已存在 builds its filter with the same trimming and quote doubling as the
                // UPDATE below, so a key it reports as present is the row the UPDATE matches.
                if (查語言_已存在(sControlName, sControlType, sClassName) == false)
                {
                    SQLstring.Append("INSERT INTO Language (ControlName, ControlType, ClassName, English) VALUES ");
                    SQLstring.Append(NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "', ");
                    SQLstring.Append(NVar.SQL_N + sControlType.Replace("'", "''").Trim() + "', ");
                    SQLstring.Append(NVar.SQL_N + sClassName.Replace("'", "''").Trim() + "', ");
                    SQLstring.Append(NVar.SQL_N + sEnglish.Replace("'", "''").Trim() + "')");
                }
                else
                {
                    SQLstring.Append("UPDATE Language SET ");
                    SQLstring.Append("Used='1' ");
                    SQLstring.Append("WHERE ControlName= " + NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "' AND ControlType= " + NVar.SQL_N + sControlType.Replace("'", "''").Trim() + "' AND ClassName= " + NVar.SQL_N + sClassName.Replace("'", "''").Trim() + "' ");
                }
                NSQL.寫(Convert.ToString(SQLstring), EVar.sPopTitle);
            }
            else {
                System.Windows.Forms.MessageBox.Show(譯整段句子("Control Name") + ", " + 譯整段句子("Control Type") + " and " + 譯整段句子("Class Name") + " MUST NOT Blank.", EVar.sPopTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Sets Used to 0 on the Language rows of one class, or on every Language row when
        /// sClassName is blank, because the WHERE clause is then left out.
        /// </summary>
        public static void 改語言_沒使用(string sClassName, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Correct Form");

            NVar.SUCCESS = false;

            StringBuilder UpdateSQL = new StringBuilder();
            UpdateSQL.Append("UPDATE Language SET ");
            UpdateSQL.Append("Used='0' ");
            if (!string.IsNullOrWhiteSpace(sClassName))
            {
                UpdateSQL.Append("WHERE ClassName= " + NVar.SQL_N + sClassName.Replace("'", "''").Trim() + "' ");
            };

            NSQL.寫(Convert.ToString(UpdateSQL), EVar.sPopTitle);
        }

        /// <summary>
        /// Deletes Language rows with Used 0, but only after 查語言_含沒使用 finds at least one. When none
        /// are found it returns silently with SUCCESS false, unlike 除幫助_沒使用, which shows a message.
        /// </summary>
        public static void 除語言_沒使用(NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = 譯句子("Delete Language Not in use");

            NVar.SUCCESS = false;

            if (查語言_含沒使用())
            {
                EVar.selQuery = "DELETE FROM Language WHERE Used='0' ";

                NSQL.寫(EVar.selQuery, EVar.sPopTitle);
            }
        }

        /// <summary>
        /// Checks for an existing row with the same three-column key as the UPDATE in 維語言_英文.
        /// </summary>
        public static bool 查語言_已存在(string sControlName, string sControlType, string sClassName)
        {
            EVar.selQuery = " ControlName FROM Language WHERE ControlName= " + NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "' AND ControlType= " + NVar.SQL_N + sControlType.Replace("'", "''").Trim() + "' AND ClassName= " + NVar.SQL_N + sClassName.Replace("'", "''").Trim() + "' ";
            return NSQL.查有無(EVar.selQuery, 譯句子("Check Language Exist"));
        }

        /// <summary>
        /// Existence check matching the DELETE condition in 除語言_沒使用.
        /// </summary>
        public static bool 查語言_含沒使用()
        {
            EVar.selQuery = " ControlName FROM Language WHERE Used='0' ";
            return NSQL.查有無(EVar.selQuery, 譯句子("Check Language with NOT in use"));
        }

        /// <summary>
        /// The row key is ControlName within ORGANIZATION_ID, and an existing row keeps its
        /// DefaultText.
        /// </summary>
        public static void 維翻譯(int ORGANIZATION_ID, string sControlName, string sDefaultText, string sUserText, string sShortForm, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Maintain Translate";

            NVar.SUCCESS = false;

            // Control name, default text and user text must be non-blank. sShortForm may be empty
            // but not null, because Replace is called on it in both branches.
            if (!string.IsNullOrWhiteSpace(sControlName) && !string.IsNullOrWhiteSpace(sDefaultText) && !string.IsNullOrWhiteSpace(sUserText))
            {

                StringBuilder SQLstring = new StringBuilder();
                // The organisation ID goes in the positional slot used for IDs, and the control
                // name in the name slot.
                if (EShare.查存在(EEnum.Table.TRANSLATE, 0, sControlName, "", ORGANIZATION_ID) == false)
                {
                    SQLstring.Append("INSERT INTO Translate (OrganizationID, ControlName, DefaultText, UserText, ShortForm) VALUES ");
                    SQLstring.Append("('" + ORGANIZATION_ID.ToString() + "', ");
                    SQLstring.Append(NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "', ");
                    SQLstring.Append(NVar.SQL_N + sDefaultText.Replace("'", "''").Trim() + "', ");
                    SQLstring.Append(NVar.SQL_N + sUserText.Replace("'", "''").Trim() + "', ");
                    SQLstring.Append(NVar.SQL_N + sShortForm.Replace("'", "''").Trim() + "')");
                }
                else
                {
                    // Only UserText and ShortForm change on an existing row, so DefaultText, the
                    // text that 譯整段句子 and 譯句子 search for, stays as first inserted.
                    SQLstring.Append("UPDATE Translate SET ");
                    SQLstring.Append("UserText=" + NVar.SQL_N + sUserText.Replace("'", "''").Trim() + "', ");
                    SQLstring.Append("ShortForm=" + NVar.SQL_N + sShortForm.Replace("'", "''").Trim() + "' ");
                    SQLstring.Append("WHERE ControlName=" + NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "' AND OrganizationID=" + ORGANIZATION_ID.ToString());
                }
                NSQL.寫(Convert.ToString(SQLstring), EVar.sPopTitle, ePopMessage);
            }
            else {
                System.Windows.Forms.MessageBox.Show(譯整段句子("Control Name") + ", " + 譯整段句子("Default Text") + " and " + 譯整段句子("User Text") + " MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Deletes the single translation row for the control within that organisation; a blank
        /// control name shows an error box instead.
        /// </summary>
        public static void 刪翻譯(int ORGANIZATION_ID, string sControlName, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Delete Translate";

            NVar.SUCCESS = false;

            if (!string.IsNullOrWhiteSpace(sControlName))
            {
                EVar.selQuery = "DELETE FROM Translate WHERE ControlName=" + NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "' AND OrganizationID=" + ORGANIZATION_ID.ToString();

                NSQL.寫(EVar.selQuery, EVar.sPopTitle, ePopMessage);
            }
            else {
                System.Windows.Forms.MessageBox.Show(譯整段句子("Control Name") + " MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Returns the DefaultText stored for the control within the organisation.
        /// </summary>
        public static string 取翻譯_標準(int ORGANIZATION_ID, string sControlName)
        {
            EVar.sPopTitle = "Get Default Translation";

            EVar.selQuery = "SELECT DefaultText FROM Translate WHERE OrganizationID=" + ORGANIZATION_ID.ToString() + " AND ControlName=" + NVar.SQL_N + sControlName.Replace("'", "''").Trim() + "' ";

            return NSQL.取字串(EVar.selQuery, 譯句子(EVar.sPopTitle));
        }

        /// <summary>
        /// Loads the current organisation's translation rows, longest DefaultText first, using
        /// length() for SQLite and len() for SQL Server Express. That order matters to any caller
        /// that replaces substrings row by row, as 譯句子 does: a longer phrase such as "Report Name"
        /// is replaced before a shorter one inside it, such as "Name".
        /// </summary>
        public static DataTable 選翻譯()
        {
            switch (NVar.ENUM_DATABASE_TYPE)
            {
                case NEnum.DB_TYPE.SQLite:
                    {
                        EVar.selQuery = "SELECT * FROM Translate WHERE OrganizationID=" + NVar.ORGANIZATION_ID.ToString() + " ORDER BY length(DefaultText) DESC";
                        break;
                    }
                case NEnum.DB_TYPE.SQLExpress:
                    {
                        EVar.selQuery = "SELECT * FROM Translate WHERE OrganizationID=" + NVar.ORGANIZATION_ID.ToString() + " ORDER BY len(DefaultText) DESC";
                        break;
                    }
            }
            // The organisation comes from the shared NVar.ORGANIZATION_ID, not from a parameter.
            return NSQL.選數據表(EVar.selQuery, "Select Translation");
        }

        /// <summary>
        /// Reads DefaultText, UserText and ShortForm for one control into the EVar fields, which
        /// are cleared first. DATA_READ is set only when the read succeeds.
        /// </summary>
        public static void 讀翻譯(int ORGANIZATION_ID, string sControlName)
        {
            EVar.sPopTitle = "Read Translation";

            EVar.psDefaultText = "";
            EVar.psUserText = "";
            EVar.psShortForm = "";

            NVar.DATA_READ = false;

            EVar.selQuery = "SELECT DefaultText, UserText, ShortForm FROM Translate WHERE OrganizationID=" + ORGANIZATION_ID.ToString() + " AND ControlName='" + sControlName.Replace("'", "''").Trim() + "' ";
            DataRow drTmp = NSQL.讀數據行(EVar.selQuery, 譯句子(EVar.sPopTitle));
            if (NVar.SUCCESS == true)
            {
                EVar.psDefaultText = Convert.ToString(drTmp["DefaultText"]);
                EVar.psUserText = Convert.ToString(drTmp["UserText"]);
                EVar.psShortForm = Convert.ToString(drTmp["ShortForm"]);

                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Whole-text translation: returns the UserText of the row whose DefaultText equals the
        /// input exactly, or the input unchanged when nothing matches or no table is cached. Every
        /// row is scanned, so the last match wins. For example, "Form Name" is replaced when a row
        /// has that exact DefaultText, while "Form Name field" is returned as given.
        /// </summary>
        public static string 譯整段句子(string _Sentence)
        {
            if (NVar.TRANSLATE_DATATABLE != null)
            {
                string strReturnSentence = _Sentence;
                foreach (DataRow dr in NVar.TRANSLATE_DATATABLE.Rows)
                {
                    // The test is plain string equality, so case and surrounding spaces must
                    // match.
                    if (_Sentence == Convert.ToString(dr["DefaultText"]))
                    {
                        strReturnSentence = Convert.ToString(dr["UserText"]);
                    }
                }
                return strReturnSentence;
            }
            else
            {
                return _Sentence;
            }
        }

        /// <summary>
        /// Substring translation: every row whose DefaultText occurs in the input has all its
        /// occurrences replaced by UserText in the running result, in table order. The test is made
        /// against the original input, but each replacement acts on text already changed by earlier
        /// rows. A row tested later can therefore match something an earlier row already replaced.
        /// </summary>
        public static string 譯句子(string _Sentence)
        {
            if (NVar.TRANSLATE_DATATABLE != null)
            {
                string strReturnSentence = _Sentence;
                foreach (DataRow dr in NVar.TRANSLATE_DATATABLE.Rows)
                {
                    // IndexOf plus 1 greater than 0 is the same as IndexOf not returning -1, in
                    // other words a found test.
                    if (_Sentence.IndexOf(Convert.ToString(dr["DefaultText"])) + 1 > 0)
                    {
                        // For example, with rows for "Report Name" and "Name" in that order,
                        // "Report Name" is replaced first, and "Name" then changes only what
                        // remains of the original text.
                        strReturnSentence = strReturnSentence.Replace(Convert.ToString(dr["DefaultText"]), Convert.ToString(dr["UserText"]));
                    };
                };
                return strReturnSentence;
            }
            else
            {
                return _Sentence;
            }
        }

        /// <summary>
        /// The same scan as 譯句子, except each match is replaced by the row's ShortForm when that is
        /// non-blank, otherwise by its UserText.
        /// </summary>
        public static string 譯縮寫(string _Sentence)
        {
            if (NVar.TRANSLATE_DATATABLE != null)
            {
                string strReturnSentence = _Sentence;
                foreach (DataRow dr in NVar.TRANSLATE_DATATABLE.Rows)
                {
                    if (_Sentence.IndexOf(Convert.ToString(dr["DefaultText"])) + 1 > 0)
                    {
                        // A blank ShortForm falls back to UserText, so every matching row still
                        // produces a translation.
                        if (!string.IsNullOrWhiteSpace(Convert.ToString(dr["ShortForm"])))
                        {
                            strReturnSentence = strReturnSentence.Replace(Convert.ToString(dr["DefaultText"]), Convert.ToString(dr["ShortForm"]));
                        }
                        else
                        {
                            strReturnSentence = strReturnSentence.Replace(Convert.ToString(dr["DefaultText"]), Convert.ToString(dr["UserText"]));
                        }
                    };
                };
                return strReturnSentence;
            }
            else
            {
                return _Sentence;
            }
        }

        /// <summary>
        /// Inserts or updates this machine's Device row, identified by four hardware values. 取設備證
        /// returning 0 means no row, so a new ID from EShare.取下證 is inserted with first, last and
        /// licence-check dates. Otherwise only the last log date, trial expiry date and
        /// trial-expired flag are updated. At least one identifier must be non-blank, and none may
        /// be null, because Replace is called on every one.
        /// </summary>
        public static void 維設備(string sUUID, string sMoBoSerialNumber, string sDriveSerialNumber, string sCPUName, DateTime yTrialExpiryDate, DateTime yInstallDate, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Maintain Device";

            NVar.SUCCESS = false;

            StringBuilder SQLstring = new StringBuilder();
            if (!string.IsNullOrWhiteSpace(sUUID) || !string.IsNullOrWhiteSpace(sMoBoSerialNumber) || !string.IsNullOrWhiteSpace(sDriveSerialNumber) || !string.IsNullOrWhiteSpace(sCPUName))
            {
                // 取設備證 also assigns EVar.sPopTitle, so the write below runs under the title that
                // call set.
                EVar.piDeviceID = 取設備證(sUUID, sMoBoSerialNumber, sDriveSerialNumber, sCPUName);
                if (EVar.piDeviceID == 0)
                {
                    EVar.piDeviceID = EShare.取下證(EEnum.Table.DEVICE);
                    SQLstring.Append("INSERT INTO Device (DeviceID, UUID, MoBoSerialNumber, DriveSerialNumber, CPUName, FirstLogDate, LastLogDate, LicenseCheckDate,  TrialExpiryDate, TrialExpired, DisconDevice) VALUES ");
                    SQLstring.Append("('" + Convert.ToString(EVar.piDeviceID) + "', ");
                    SQLstring.Append(NVar.SQL_N + sUUID.Replace("'", "''") + "', ");
                    SQLstring.Append(NVar.SQL_N + sMoBoSerialNumber.Replace("'", "''") + "', ");
                    SQLstring.Append(NVar.SQL_N + sDriveSerialNumber.Replace("'", "''") + "', ");
                    SQLstring.Append(NVar.SQL_N + sCPUName.Replace("'", "''") + "', ");
                    // An install date in the future is clamped to today, so FirstLogDate is never
                    // later than the day the row is created.
                    if (yInstallDate > Microsoft.VisualBasic.DateAndTime.Today)
                    {
                        SQLstring.Append("'" + Microsoft.VisualBasic.DateAndTime.Today.ToString("yyy-MM-dd") + "', ");
                    }
                    else
                    {
                        SQLstring.Append("'" + yInstallDate.ToString("yyy-MM-dd") + "', ");
                    };
                    SQLstring.Append("'" + Microsoft.VisualBasic.DateAndTime.Today.ToString("yyy-MM-dd") + "', ");
                    SQLstring.Append("'" + Microsoft.VisualBasic.DateAndTime.Today.ToString("yyy-MM-dd") + "', ");
                    SQLstring.Append("'" + yTrialExpiryDate.ToString("yyy-MM-dd") + "', ");
                    // TrialExpired is 0 only when the expiry is strictly after today; an expiry
                    // equal to today already counts as expired.
                    if (yTrialExpiryDate > Microsoft.VisualBasic.DateAndTime.Today)
                    {
                        SQLstring.Append("'0', ");
                    }
                    else
                    {
                        SQLstring.Append("'1', ");
                    }
                    // New rows always start with DisconDevice 0.
                    SQLstring.Append("'0')");
                }
                else
                {
                    // An existing row keeps its FirstLogDate and LicenseCheckDate; only the last
                    // log date and trial fields change.
                    SQLstring.Append("UPDATE Device SET ");
                    SQLstring.Append("LastLogDate='" + Microsoft.VisualBasic.DateAndTime.Today.ToString("yyy-MM-dd") + "', ");
                    SQLstring.Append("TrialExpiryDate='" + yTrialExpiryDate.ToString("yyy-MM-dd") + "', ");
                    if (yTrialExpiryDate > Microsoft.VisualBasic.DateAndTime.Today)
                    {
                        SQLstring.Append("TrialExpired = '0' ");
                    }
                    else
                    {
                        SQLstring.Append("TrialExpired = '1' ");
                    };
                    SQLstring.Append("WHERE DeviceID=" + EVar.piDeviceID.ToString());
                }
                NSQL.寫(Convert.ToString(SQLstring), EVar.sPopTitle, ePopMessage);
            }
            else {
                System.Windows.Forms.MessageBox.Show("Mandatory Data MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Sets the DisconDevice flag on this machine's Device row and inserts a row dated today
        /// when 取設備證 returns 0. The same identifier checks apply as in 維設備.
        /// </summary>
        public static void 維設備_終止(string sUUID, string sMoBoSerialNumber, string sDriveSerialNumber, string sCPUName, bool bDisconDevice, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Maintain Discon Device";

            NVar.SUCCESS = false;

            StringBuilder SQLstring = new StringBuilder();
            if (!string.IsNullOrWhiteSpace(sUUID) || !string.IsNullOrWhiteSpace(sMoBoSerialNumber) || !string.IsNullOrWhiteSpace(sDriveSerialNumber) || !string.IsNullOrWhiteSpace(sCPUName))
            {
                EVar.piDeviceID = 取設備證(sUUID, sMoBoSerialNumber, sDriveSerialNumber, sCPUName);
                if (EVar.piDeviceID == 0)
                {
                    EVar.piDeviceID = EShare.取下證(EEnum.Table.DEVICE);
                    SQLstring.Append("INSERT INTO Device (DeviceID, UUID, MoBoSerialNumber, FirstLogDate, LastLogDate, LicenseCheckDate, DisconDevice) VALUES ");
                    SQLstring.Append("('" + Convert.ToString(EVar.piDeviceID) + "', ");
                    SQLstring.Append(NVar.SQL_N + sUUID.Replace("'", "''") + "', ");
                    SQLstring.Append(NVar.SQL_N + sMoBoSerialNumber.Replace("'", "''") + "', ");
                    SQLstring.Append("'" + Microsoft.VisualBasic.DateAndTime.Today.ToString("yyy-MM-dd") + "', ");
                    SQLstring.Append("'" + Microsoft.VisualBasic.DateAndTime.Today.ToString("yyy-MM-dd") + "', ");
                    SQLstring.Append("'" + Microsoft.VisualBasic.DateAndTime.Today.ToString("yyy-MM-dd") + "', ");
                    SQLstring.Append("'" + NConvert.翻是否為一零(bDisconDevice) + "')");
                }
                else
                {
                    // An existing row changes only its DisconDevice flag.
                    SQLstring.Append("UPDATE Device SET ");
                    SQLstring.Append("DisconDevice='" + NConvert.翻是否為一零(bDisconDevice) + "' ");
                    SQLstring.Append("WHERE DeviceID=" + EVar.piDeviceID.ToString());
                }
                NSQL.寫(Convert.ToString(SQLstring), EVar.sPopTitle, ePopMessage);
            }
            else {
                System.Windows.Forms.MessageBox.Show("Mandatory Data MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Stamps today into LicenseCheckDate on an existing device row. Unlike 維設備 it never
        /// creates a row: any lookup result that is not positive shows a not-found box.
        /// </summary>
        public static void 改設備_執照檢查日(string sUUID, string sMoBoSerialNumber, string sDriveSerialNumber, string sCPUName, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Maintain License Checking Date";

            NVar.SUCCESS = false;
            StringBuilder SQLstring = new StringBuilder();
            if (!string.IsNullOrWhiteSpace(sUUID) || !string.IsNullOrWhiteSpace(sMoBoSerialNumber) || !string.IsNullOrWhiteSpace(sDriveSerialNumber) || !string.IsNullOrWhiteSpace(sCPUName))
            {
                EVar.piDeviceID = 取設備證(sUUID, sMoBoSerialNumber, sDriveSerialNumber, sCPUName);
                if (EVar.piDeviceID > 0)
                {
                    SQLstring.Append("UPDATE Device SET ");
                    SQLstring.Append("LicenseCheckDate='" + Microsoft.VisualBasic.DateAndTime.Today.ToString("yyy-MM-dd") + "' ");
                    SQLstring.Append("WHERE DeviceID=" + EVar.piDeviceID.ToString());
                    NSQL.寫(Convert.ToString(SQLstring), EVar.sPopTitle, ePopMessage);
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("Device Not Exist.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show("Mandatory Data MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Requires an existing device row found through 取設備證 and returns after a not-found box
        /// when the result is not positive.
        /// </summary>
        public static void 改設備_試用截止日(string sUUID, string sMoBoSerialNumber, string sDriveSerialNumber, string sCPUName, NEnum.POP ePopMessage = NEnum.POP.無)
        {
            EVar.sPopTitle = "Maintain Trial Expiry Date";

            NVar.SUCCESS = false;
            StringBuilder SQLstring = new StringBuilder();
            if (!string.IsNullOrWhiteSpace(sUUID) || !string.IsNullOrWhiteSpace(sMoBoSerialNumber) || !string.IsNullOrWhiteSpace(sDriveSerialNumber) || !string.IsNullOrWhiteSpace(sCPUName))
            {
                EVar.piDeviceID = 取設備證(sUUID, sMoBoSerialNumber, sDriveSerialNumber, sCPUName);
                if (EVar.piDeviceID > 0)
                {
                    SQLstring.Append("UPDATE Device SET ");
                    SQLstring.Append("LicenseCheckDate='" + Microsoft.VisualBasic.DateAndTime.Today.ToString("yyy-MM-dd") + "' ");
                    SQLstring.Append("WHERE DeviceID=" + EVar.piDeviceID.ToString());
                    NSQL.寫(Convert.ToString(SQLstring), EVar.sPopTitle, ePopMessage);
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("Device Not Exist.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                    return;
                }
            }
            else {
                System.Windows.Forms.MessageBox.Show("Mandatory Data MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Returns the DeviceID whose four identifier columns all equal the given values. Callers
        /// treat 0 as no matching row. When all four identifiers are blank it returns -2 after an
        /// error box and runs no query.
        /// </summary>
        public static int 取設備證(string sUUID, string sMoBoSerialNumber, string sDriveSerialNumber, string sCPUName)
        {
            EVar.sPopTitle = "Get Device ID";

            // DATA_READ is reset here even though this method only reads an integer through
            // NSQL.取算整數.
            NVar.DATA_READ = false;

            if (!string.IsNullOrWhiteSpace(sUUID) || !string.IsNullOrWhiteSpace(sMoBoSerialNumber) || !string.IsNullOrWhiteSpace(sDriveSerialNumber) || !string.IsNullOrWhiteSpace(sCPUName))
            {
                // All four columns must match, so a blank identifier only matches a row stored
                // with the same blank value.
                EVar.selQuery = "SELECT DeviceID FROM Device WHERE UUID=" + NVar.SQL_N + sUUID.Replace("'", "''") + "' AND MoBoSerialNumber=" + NVar.SQL_N + sMoBoSerialNumber.Replace("'", "''") + "' AND DriveSerialNumber=" + NVar.SQL_N + sDriveSerialNumber.Replace("'", "''") + "' AND CPUName=" + NVar.SQL_N + sCPUName.Replace("'", "''") + "' ";
                return NSQL.取算整數(EVar.selQuery, EVar.sPopTitle, 0);
            }
            else {
                System.Windows.Forms.MessageBox.Show("Mandatory Data MUST NOT Blank.", 譯句子(EVar.sPopTitle), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                return -2;
            }
        }

        /// <summary>
        /// Resets the EVar device fields to 0, false and a fixed fallback date, then fills them
        /// from the first matching Device row when the read sets SUCCESS. DATA_READ tells the
        /// caller whether the fields hold real data or the defaults.
        /// </summary>
        public static void 讀設備(string sUUID, string sMoBoSerialNumber, string sDriveSerialNumber, string sCPUName)
        {
            EVar.sPopTitle = "Read Device";

            EVar.piDeviceID = 0;
            EVar.piNebulaDeviceID = 0;
            EVar.pyFirstLogDate = (new DateTime(2010, 1, 1));
            EVar.pyLastLogDate = (new DateTime(2010, 1, 1));
            EVar.pyLicenseCheckDate = (new DateTime(2010, 1, 1));
            EVar.pyTrialExpiryDate = (new DateTime(2010, 1, 1));
            EVar.pbTrialExpired = false;
            EVar.pbDisconDevice = false;

            NVar.DATA_READ = false;

            // SQL_TOP and SQL_LIMIT restrict the read to one row, in the same way as 取資料庫版本.
            EVar.selQuery = "SELECT " + NVar.SQL_TOP + " DeviceID, NebulaDeviceID, FirstLogDate, LastLogDate, LicenseCheckDate, TrialExpiryDate, TrialExpired, DisconDevice FROM Device WHERE UUID=" + NVar.SQL_N + sUUID.Replace("'", "''") + "' AND MoBoSerialNumber=" + NVar.SQL_N + sMoBoSerialNumber.Replace("'", "''") + "' AND DriveSerialNumber=" + NVar.SQL_N + sDriveSerialNumber.Replace("'", "''") + "' AND CPUName=" + NVar.SQL_N + sCPUName.Replace("'", "''") + "' " + NVar.SQL_LIMIT;
            DataRow drTmp = NSQL.讀數據行(EVar.selQuery, 譯句子(EVar.sPopTitle));
            if (NVar.SUCCESS == true)
            {
                EVar.piDeviceID = Convert.ToInt32(drTmp["DeviceID"]);
                // Every column read here must be non-null in the row; a null NebulaDeviceID or
                // date makes the conversion throw.
                EVar.piNebulaDeviceID = Convert.ToInt32(drTmp["NebulaDeviceID"]);
                EVar.pyFirstLogDate = Convert.ToDateTime(drTmp["FirstLogDate"]);
                EVar.pyLastLogDate = Convert.ToDateTime(drTmp["LastLogDate"]);
                EVar.pyLicenseCheckDate = Convert.ToDateTime(drTmp["LicenseCheckDate"]);
                EVar.pyTrialExpiryDate = Convert.ToDateTime(drTmp["TrialExpiryDate"]);
                EVar.pbTrialExpired = Convert.ToBoolean(drTmp["TrialExpired"]);
                EVar.pbDisconDevice = Convert.ToBoolean(drTmp["DisconDevice"]);

                NVar.DATA_READ = true;
            }
        }

        /// <summary>
        /// Merges the print layout rows for one report file, organisation and document into the
        /// caller's hashtable, keyed by ReportObject. Each value is an eleven-field pipe string:
        /// left, top, width, height, font name, font size, style code, colour, alignment, decimal
        /// places and show flag. An existing key is removed before it is added again. Any exception
        /// is shown in a message box, and the table is returned in its current state. A null table
        /// fails on the first Add and ends in that catch.
        /// </summary>
        public static Hashtable 維散列表_報告物件設定(Hashtable htReportObjectSetting, int ORGANIZATION_ID, string sReportFile, int iDocumentID, int iDotLeftOffset, int iDotTopOffset, bool bBackPage)
        {
            try
            {
                if (取報告證(sReportFile) != 0)
                {
                    EVar.selQuery = "SELECT * FROM PrintSetting WHERE OrganizationID=" + ORGANIZATION_ID.ToString() + " AND ReportID=" + 取報告證(sReportFile) + " AND DocumentID=" + iDocumentID;
                    DataTable dtPrintSetting;
                    dtPrintSetting = NSQL.選數據表(EVar.selQuery, 譯句子("Select Print Setting by Report ID"));

                    // Rows for both page sides are loaded; BackPage decides below whether a row
                    // keeps its own show flag.
                    foreach (DataRow drPrintSetting in dtPrintSetting.Rows)
                    {
                        if (htReportObjectSetting != null && htReportObjectSetting.ContainsKey(drPrintSetting["ReportObject"]))
                        {
                            htReportObjectSetting.Remove(drPrintSetting["ReportObject"]);
                        };
                        // Rows for the requested side keep their stored show flag, and most of
                        // them also get the offsets.
                        if (Convert.ToBoolean(drPrintSetting["BackPage"]) == bBackPage)
                        {
                            // The two document image objects keep their stored position even on
                            // the requested side, so the offsets never move them.
                            if (Convert.ToString(drPrintSetting["ReportObject"]) == "imgDocumentImageFront" || Convert.ToString(drPrintSetting["ReportObject"]) == "imgDocumentImageBack")
                            {
                                htReportObjectSetting.Add(drPrintSetting["ReportObject"], Convert.ToString(drPrintSetting["DotLeft"]) + "|" + Convert.ToString(drPrintSetting["DotTop"]) + "|" + Convert.ToString(drPrintSetting["DotWidth"]) + "|" + Convert.ToString(drPrintSetting["DotHeight"]) + "|" + Convert.ToString(drPrintSetting["FontName"]) + "|" + Convert.ToString(drPrintSetting["FontSize"]) + "|" + Convert.ToString(drPrintSetting["FontStyleCode"]) + "|" + Convert.ToString(drPrintSetting["FontColor"]) + "|" + Convert.ToString(drPrintSetting["Alignment"]) + "|" + Convert.ToString(drPrintSetting["DecimalPlace"]) + "|" + Convert.ToString(drPrintSetting["ShowObject"]));
                            }
                            else
                            {
                                // Offsets are added to the stored left and top and clamped at 0.
                                // For example, DotLeft 120 with offset -150 gives -30, which
                                // becomes 0, and DotTop 40 with offset 10 gives 50.
                                htReportObjectSetting.Add(drPrintSetting["ReportObject"], ((Convert.ToInt32(drPrintSetting["DotLeft"]) + iDotLeftOffset) < 0 ? 0 : (Convert.ToInt32(drPrintSetting["DotLeft"]) + iDotLeftOffset)) + "|" + ((Convert.ToInt32(drPrintSetting["DotTop"]) + iDotTopOffset) < 0 ? 0 : (Convert.ToInt32(drPrintSetting["DotTop"]) + iDotTopOffset)) + "|" + Convert.ToString(drPrintSetting["DotWidth"]) + "|" + Convert.ToString(drPrintSetting["DotHeight"]) + "|" + Convert.ToString(drPrintSetting["FontName"]) + "|" + Convert.ToString(drPrintSetting["FontSize"]) + "|" + Convert.ToString(drPrintSetting["FontStyleCode"]) + "|" + Convert.ToString(drPrintSetting["FontColor"]) + "|" + Convert.ToString(drPrintSetting["Alignment"]) + "|" + Convert.ToString(drPrintSetting["DecimalPlace"]) + "|" + Convert.ToString(drPrintSetting["ShowObject"]));
                            }
                        }
                        else
                        {
                            // Rows for the other page side keep their stored position but always
                            // end in False, so they are hidden for this side.
                            htReportObjectSetting.Add(drPrintSetting["ReportObject"], Convert.ToString(drPrintSetting["DotLeft"]) + "|" + Convert.ToString(drPrintSetting["DotTop"]) + "|" + Convert.ToString(drPrintSetting["DotWidth"]) + "|" + Convert.ToString(drPrintSetting["DotHeight"]) + "|" + Convert.ToString(drPrintSetting["FontName"]) + "|" + Convert.ToString(drPrintSetting["FontSize"]) + "|" + Convert.ToString(drPrintSetting["FontStyleCode"]) + "|" + Convert.ToString(drPrintSetting["FontColor"]) + "|" + Convert.ToString(drPrintSetting["Alignment"]) + "|" + Convert.ToString(drPrintSetting["DecimalPlace"]) + "|False");
                        }
                    }
                    //Set show URL
                    if (ESupport.取選擇值("chkShowNebulaURL") == "False")
                    {
                        if (htReportObjectSetting.ContainsKey("nblCopyright"))
                        {
                            htReportObjectSetting.Remove("nblCopyright");
                        }
                        htReportObjectSetting.Add("nblCopyright", "0|0|0|0||0|0|||0|False");
                    };
                }
            }
            catch (Exception err)
            {
                System.Windows.Forms.MessageBox.Show(err.Message, 譯句子("Maintain Print Setting Object Setting"));
            }
            return htReportObjectSetting;
        }

        /// <summary>
        /// Like 維散列表_報告物件設定 but for the letterhead rows of the organisation, which the query fixes
        /// at ReportID 3000. There is no back-page handling: every row gets offset-shifted left and
        /// top, clamped at 0, and keeps its own show flag. For the five organisation image objects,
        /// width and height come from the EVar size fields read after EStandard.讀組織標誌尺寸 is called,
        /// not from the stored DotWidth and DotHeight.
        /// </summary>
        public static Hashtable 維散列表_箋頭設定(Hashtable htReportObjectSetting, int ORGANIZATION_ID, int iDotLeftOffset, int iDotTopOffset)
        {
            int iWidth = 0;
            int iHeight = 0;

            EStandard.讀組織標誌尺寸(ORGANIZATION_ID);
            try
            {
                EVar.selQuery = "SELECT * FROM PrintSetting WHERE OrganizationID=" + ORGANIZATION_ID.ToString() + " AND ReportID =3000";
                DataTable dtPrintSetting;
                dtPrintSetting = NSQL.選數據表(EVar.selQuery, 譯句子("Select Print Setting for LetterHead"));

                foreach (DataRow drPrintSetting in dtPrintSetting.Rows)
                {
                    // Each case assigns both sizes, so values never carry over from the previous
                    // row.
                    switch (Convert.ToString(drPrintSetting["ReportObject"]))
                    {
                        case "imgLogo":
                            iWidth = EVar.piLogoWidth;
                            iHeight = EVar.piLogoHeight;
                            break;
                        case "imgArtisticName":
                            iWidth = EVar.piArtisticNameWidth;
                            iHeight = EVar.piArtisticNameHeight;
                            break;
                        case "imgAccreditor":
                            iWidth = EVar.piAccreditorWidth;
                            iHeight = EVar.piAccreditorHeight;
                            break;
                        case "imgCertificationBody":
                            iWidth = EVar.piCertificationBodyWidth;
                            iHeight = EVar.piCertificationBodyHeight;
                            break;
                        case "imgTradeMark":
                            iWidth = EVar.piTradeMarkWidth;
                            iHeight = EVar.piTradeMarkHeight;
                            break;
                        // Any other object uses its stored size, which must convert to an integer.
                        default:
                            iWidth = Convert.ToInt32(drPrintSetting["DotWidth"]);
                            iHeight = Convert.ToInt32(drPrintSetting["DotHeight"]);
                            break;
                    };

                    if (htReportObjectSetting != null && htReportObjectSetting.ContainsKey(drPrintSetting["ReportObject"]))
                    {
                        htReportObjectSetting.Remove(drPrintSetting["ReportObject"]);
                    };
                    // The value follows the same eleven-field order as the other layout methods,
                    // so one reader can split all of them the same way.
                    htReportObjectSetting.Add(drPrintSetting["ReportObject"], ((Convert.ToInt32(drPrintSetting["DotLeft"]) + iDotLeftOffset) < 0 ? 0 : (Convert.ToInt32(drPrintSetting["DotLeft"]) + iDotLeftOffset)) + "|" + ((Convert.ToInt32(drPrintSetting["DotTop"]) + iDotTopOffset) < 0 ? 0 : (Convert.ToInt32(drPrintSetting["DotTop"]) + iDotTopOffset)) + "|" + iWidth + "|" + iHeight + "|" + Convert.ToString(drPrintSetting["FontName"]) + "|" + Convert.ToString(drPrintSetting["FontSize"]) + "|" + Convert.ToString(drPrintSetting["FontStyleCode"]) + "|" + Convert.ToString(drPrintSetting["FontColor"]) + "|" + Convert.ToString(drPrintSetting["Alignment"]) + "|" + Convert.ToString(drPrintSetting["DecimalPlace"]) + "|" + Convert.ToString(drPrintSetting["ShowObject"]));
                }
            }
            catch (Exception err)
            {
                System.Windows.Forms.MessageBox.Show(err.Message, 譯句子("Maintain Print Setting Letterhead"));
            }
            return htReportObjectSetting;
        }

        /// <summary>
        /// Walks the objects of a Crystal Reports document. For each blob field object named after
        /// one of the five organisation images, it replaces that entry with the object's Left and
        /// Top from the report design, the EVar size for that image, empty or zero font fields, and
        /// show True. Every other object leaves the table unchanged.
        /// </summary>
        public static Hashtable 維散列表_標誌報告物件設定(Hashtable htReportObjectSetting, int ORGANIZATION_ID, CrystalDecisions.CrystalReports.Engine.ReportDocument rptTargetReport)
        {
            CrystalDecisions.CrystalReports.Engine.BlobFieldObject boTmp = null;

            EStandard.讀組織標誌尺寸(ORGANIZATION_ID);
            foreach (CrystalDecisions.CrystalReports.Engine.ReportObject ro in rptTargetReport.ReportDefinition.ReportObjects)
            {
                // Only blob field objects are considered, so a text object named like an image is
                // ignored.
                if (ro.Kind == CrystalDecisions.Shared.ReportObjectKind.BlobFieldObject)
                {
                    boTmp = ((CrystalDecisions.CrystalReports.Engine.BlobFieldObject)(ro));
                    switch (boTmp.Name)
                    {
                        case "imgLogo":
                            if (htReportObjectSetting != null && htReportObjectSetting.ContainsKey("imgLogo"))
                            {
                                htReportObjectSetting.Remove("imgLogo");
                            }
                            // For example, Left 200, Top 100 and a 300 by 120 logo give
                            // "200|100|300|120||0|0|||0|True", which keeps the eleven-field
                            // layout.
                            htReportObjectSetting.Add(boTmp.Name, boTmp.Left + "|" + boTmp.Top + "|" + EVar.piLogoWidth + "|" + EVar.piLogoHeight + "||0|0|||0|True");
                            break;
                        case "imgArtisticName":
                            if (htReportObjectSetting != null && htReportObjectSetting.ContainsKey("imgArtisticName"))
                            {
                                htReportObjectSetting.Remove("imgArtisticName");
                            }
                            htReportObjectSetting.Add(boTmp.Name, boTmp.Left + "|" + boTmp.Top + "|" + EVar.piArtisticNameWidth + "|" + EVar.piArtisticNameHeight + "||0|0|||0|True");
                            break;
                        case "imgAccreditor":
                            if (htReportObjectSetting != null && htReportObjectSetting.ContainsKey("imgAccreditor"))
                            {
                                htReportObjectSetting.Remove("imgAccreditor");
                            }
                            htReportObjectSetting.Add(boTmp.Name, boTmp.Left + "|" + boTmp.Top + "|" + EVar.piAccreditorWidth + "|" + EVar.piAccreditorHeight + "||0|0|||0|True");
                            break;
                        case "imgCertificationBody":
                            if (htReportObjectSetting != null && htReportObjectSetting.ContainsKey("imgCertificationBody"))
                            {
                                htReportObjectSetting.Remove("imgCertificationBody");
                            }
                            htReportObjectSetting.Add(boTmp.Name, boTmp.Left + "|" + boTmp.Top + "|" + EVar.piCertificationBodyWidth + "|" + EVar.piCertificationBodyHeight + "||0|0|||0|True");
                            break;
                        case "imgTradeMark":
                            if (htReportObjectSetting != null && htReportObjectSetting.ContainsKey("imgTradeMark"))
                            {
                                htReportObjectSetting.Remove("imgTradeMark");
                            }
                            htReportObjectSetting.Add(boTmp.Name, boTmp.Left + "|" + boTmp.Top + "|" + EVar.piTradeMarkWidth + "|" + EVar.piTradeMarkHeight + "||0|0|||0|True");
                            break;
                    }
                }
            };
            return htReportObjectSetting;
        }

        /// <summary>
        /// Writes one report's print layout for an organisation and document to a text file. The
        /// first line holds the version text, followed by one line per PrintSetting row with
        /// seventeen pipe-separated fields in the order shown, skipping the cbxPrinter row. An
        /// existing file is deleted first. EVar.pbFileWrite becomes true only after the writer
        /// closes normally.
        /// </summary>
        public static void 寫至字串文件_列印設定(int ORGANIZATION_ID, int iReportID, int iDocumentID, string pathTextFile, string sVersion)
        {
            string strWriteLine = null;
            StreamWriter writer = null;

            EVar.pbFileWrite = false;

            EVar.selQuery = "SELECT * FROM PrintSetting WHERE OrganizationID=" + ORGANIZATION_ID.ToString() + " AND ReportID=" + iReportID + " AND DocumentID=" + iDocumentID;
            DataTable dtPrintSetting;
            dtPrintSetting = NSQL.選數據表(EVar.selQuery, 譯句子("Select Print Setting by Report & Document"));
            try
            {
                // With no rows, no file is created or deleted and pbFileWrite stays false.
                if (dtPrintSetting.Rows.Count > 0)
                {
                    if (File.Exists(pathTextFile))
                    {
                        File.Delete(pathTextFile);
                    };
                    writer = File.CreateText(pathTextFile);
                    writer.WriteLine("Version : " + sVersion);
                    foreach (DataRow drPrintSetting in dtPrintSetting.Rows)
                    {
                        // The cbxPrinter row is left out of the file; every other row is written.
                        if (Convert.ToString(drPrintSetting["ReportObject"]) != "cbxPrinter")
                        {
                            strWriteLine = Convert.ToString(drPrintSetting["ReportID"]) + "|" + Convert.ToString(drPrintSetting["DocumentID"]) + "|" + Convert.ToString(drPrintSetting["ReportObject"]) + "|" + Convert.ToString(drPrintSetting["ReportObjectName"]) + "|" + Convert.ToString(drPrintSetting["DotLeft"]) + "|" + Convert.ToString(drPrintSetting["DotTop"]) + "|" + Convert.ToString(drPrintSetting["DotWidth"]) + "|" + Convert.ToString(drPrintSetting["DotHeight"]) + "|" + Convert.ToString(drPrintSetting["FontName"]) + "|" + Convert.ToString(drPrintSetting["FontSize"]) + "|" + Convert.ToString(drPrintSetting["FontStyleCode"]) + "|" + Convert.ToString(drPrintSetting["FontColor"]) + "|" + Convert.ToString(drPrintSetting["Alignment"]) + "|" + Convert.ToString(drPrintSetting["DecimalPlace"]) + "|" + Convert.ToString(drPrintSetting["ObjectType"]) + "|" + Convert.ToString(drPrintSetting["ShowObject"]) + "|" + Convert.ToString(drPrintSetting["BackPage"]);
                            writer.WriteLine(strWriteLine);
                        }
                    };

                    writer.Close();
                    // Set only after Close, so a write error caught below leaves pbFileWrite
                    // false.
                    EVar.pbFileWrite = true;
                }
                else
                {
                    EVar.pbFileWrite = false;
                };
            }
            catch (Exception err)
            {
                System.Windows.Forms.MessageBox.Show(err.Message, 譯句子("Maintain Print Setting printer setting"));
            }
        }

        /// <summary>
        /// Returns the organisation's Optional rows as an OptionKey to OptionValue table. A
        /// duplicate key makes Add throw; the message box shows the error and the pairs added
        /// before it are returned.
        /// </summary>
        public static Hashtable 讀至散列表_選擇(int ORGANIZATION_ID)
        {
            Hashtable htOption = new Hashtable();

            EVar.selQuery = "SELECT * FROM Optional WHERE OrganizationID=" + ORGANIZATION_ID.ToString();
            DataTable dtOption;
            dtOption = NSQL.選數據表(EVar.selQuery, 譯句子("Select Option by Organization"));
            try
            {
                foreach (DataRow dr in dtOption.Rows)
                {
                    htOption.Add(dr["OptionKey"], dr["OptionValue"]);
                }
            }
            catch (Exception err)
            {
                MessageBox.Show(err.Message, 譯句子("Read Option to Hashtable"));
            }
            return htOption;
        }

        /// <summary>
        /// Rebuilds NVar.CONFIG_HASHTABLE from scratch. It fills in fixed product fields, this
        /// machine's hardware identifiers from DrabeNix.NSystem.讀系統資料, setup flags set to "False",
        /// connection names from NVar, all six licence flags set to "True", and edition and trial
        /// fields that depend on the database engine. Values are stored as strings, which is why
        /// readers such as 取程式名稱 convert them with Convert.ToBoolean.
        /// </summary>
        public static void 創散列表_結構()
        {
            Hashtable htemp;
            // Clear runs first so that none of the Add calls below meet an existing key, which
            // would make Hashtable.Add throw.
            NVar.CONFIG_HASHTABLE.Clear();
            NVar.CONFIG_HASHTABLE.Add("Name", "NBL Business Suite 2");
            NVar.CONFIG_HASHTABLE.Add("Version", NVar.VERSION_NO.Trim());
            NVar.CONFIG_HASHTABLE.Add("VerValue", NVar.PRODUCT_VERSION.ToString());
            NVar.CONFIG_HASHTABLE.Add("SQL Server", "2016");
            NVar.CONFIG_HASHTABLE.Add("Series", "Eagle 2");
            NVar.CONFIG_HASHTABLE.Add("Copyright", "Orbitline Studio. All rights reserved");
            NVar.CONFIG_HASHTABLE.Add("WebSite", "www.orbitline.example");
            NVar.CONFIG_HASHTABLE.Add("License Type", "Device");
            // Both date keys are written in the same custom format as the SQL dates in this class.
            NVar.CONFIG_HASHTABLE.Add("License Date", DateTime.Today.ToString("yyy-MM-dd"));

            htemp = DrabeNix.NSystem.讀系統資料();
            // The returned table must contain all four keys; a missing one gives null, and
            // ToString on null throws.
            NVar.CONFIG_HASHTABLE.Add("UUID", htemp["CSP_UUID"].ToString());
            NVar.CONFIG_HASHTABLE.Add("MoBo Serial Number", htemp["MoBo_SerialNumber"].ToString());
            NVar.CONFIG_HASHTABLE.Add("Drive Serial Number", htemp["Drive_SerialNumber"].ToString());
            NVar.CONFIG_HASHTABLE.Add("CPU Name", htemp["CPU_Name"].ToString());
            NVar.CONFIG_HASHTABLE.Add("Install Date", DateTime.Today.ToString("yyy-MM-dd"));
            NVar.CONFIG_HASHTABLE.Add("Demo", NVar.DEMO.ToString());
            NVar.CONFIG_HASHTABLE.Add("Database Attached", "False");
            NVar.CONFIG_HASHTABLE.Add("Login Setup", "False");
            NVar.CONFIG_HASHTABLE.Add("User Setup", "False");
            NVar.CONFIG_HASHTABLE.Add("Initial Setup", "False");
            NVar.CONFIG_HASHTABLE.Add("Support Network", "False");
            NVar.CONFIG_HASHTABLE.Add("Computer Name", NVar.COMPUTER_NAME);
            // The server name starts out the same as the computer name.
            NVar.CONFIG_HASHTABLE.Add("Server Name", NVar.COMPUTER_NAME);
            NVar.CONFIG_HASHTABLE.Add("Instance Name", NVar.INSTANCE_NAME);
            NVar.CONFIG_HASHTABLE.Add("Database", NVar.DATABASE);

            // With all six flags "True", 取程式名稱 counts 6 and returns the general suite name, and
            // 取程式詳情 returns its all-modules phrase, until the flags are changed.
            NVar.CONFIG_HASHTABLE.Add("PurchasingLic", "True");
            NVar.CONFIG_HASHTABLE.Add("InvoicingLic", "True");
            NVar.CONFIG_HASHTABLE.Add("InventoryLic", "True");
            NVar.CONFIG_HASHTABLE.Add("ProductSaleLic", "True");
            NVar.CONFIG_HASHTABLE.Add("FinanceToolLic", "True");
            NVar.CONFIG_HASHTABLE.Add("ContactLic", "True");

            switch (NVar.ENUM_DATABASE_TYPE)
            {
                case NEnum.DB_TYPE.SQLite:
                    {
                        NVar.CONFIG_HASHTABLE.Add("Database Engine", "SQLite");
                        NVar.CONFIG_HASHTABLE.Add("Edition", "Free");
                        NVar.CONFIG_HASHTABLE.Add("License", "Free");
                        NVar.CONFIG_HASHTABLE.Add("Trial Expiry Date", "2078-12-31");
                        NVar.CONFIG_HASHTABLE.Add("Database Engine Installed", "True");
                        break;
                    }
                case NEnum.DB_TYPE.SQLExpress:
                    {
                        NVar.CONFIG_HASHTABLE.Add("Database Engine", "SQL Server");
                        NVar.CONFIG_HASHTABLE.Add("Edition", "Basic");
                        NVar.CONFIG_HASHTABLE.Add("License", "Trial");
                        // SQL Server Express gets a trial expiring 30 days after today and is
                        // marked as not installed; SQLite and any other type get the free edition
                        // with a fixed expiry far in the future.
                        NVar.CONFIG_HASHTABLE.Add("Trial Expiry Date", DateTime.Today.AddDays(30).ToString("yyy-MM-dd"));
                        NVar.CONFIG_HASHTABLE.Add("Database Engine Installed", "False");
                        break;
                    }
                default:
                    {
                        NVar.CONFIG_HASHTABLE.Add("Database Engine", "SQLite");
                        NVar.CONFIG_HASHTABLE.Add("Edition", "Free");
                        NVar.CONFIG_HASHTABLE.Add("License", "Free");
                        NVar.CONFIG_HASHTABLE.Add("Trial Expiry Date", "2078-12-31");
                        NVar.CONFIG_HASHTABLE.Add("Database Engine Installed", "True");
                        break;
                    }
            }
        }

        /// <summary>
        /// Sets or replaces one configuration key: an existing key is removed first, because
        /// Hashtable.Add throws on a duplicate. The null check only covers ContainsKey, so the
        /// table must already exist when this runs.
        /// </summary>
        public static void 維散列表_結構(string sKey, string sValue)
        {
            if (NVar.CONFIG_HASHTABLE != null && NVar.CONFIG_HASHTABLE.ContainsKey(sKey))
            {
                NVar.CONFIG_HASHTABLE.Remove(sKey);
            };

            NVar.CONFIG_HASHTABLE.Add(sKey, sValue);
        }

        /// <summary>
        /// The same set-or-replace for NVar.PARAMETER_HASHTABLE, where 解讀最後列印設定 reads strings built
        /// by 編最後列印設定值碼.
        /// </summary>
        public static void 維散列表_參數(string sKey, string sValue)
        {
            if (NVar.PARAMETER_HASHTABLE != null && NVar.PARAMETER_HASHTABLE.ContainsKey(sKey))
            {
                NVar.PARAMETER_HASHTABLE.Remove(sKey);
            };

            NVar.PARAMETER_HASHTABLE.Add(sKey, sValue);
        }

        /// <summary>
        /// Every case, the default included, returns 9, so the Name stored in htConfig does not
        /// change the result.
        /// </summary>
        public static int 取程式產品證(Hashtable htConfig)
        {
            switch (Convert.ToString(htConfig["Name"]))
            {
                case "NBL Purchasing 3":
                    return 9;
                case "NBL Invoicing 3":
                    return 9;
                case "NBL Inventory 3":
                    return 9;
                default:
                    return 9;
            }
        }

        /// <summary>
        /// Returns true only when exactly one of the six licence flags in the given table converts
        /// to true; missing keys count as false. The count is the same one 取程式名稱 uses for "Single
        /// Module", but here it is read from any table passed in.
        /// </summary>
        public static bool 查是單模組(Hashtable htConfig)
        {
            int count = 0;
            if (Convert.ToBoolean(htConfig["PurchasingLic"]))
            {
                count += 1;
            };
            if (Convert.ToBoolean(htConfig["InvoicingLic"]))
            {
                count += 1;
            };
            if (Convert.ToBoolean(htConfig["InventoryLic"]))
            {
                count += 1;
            };
            if (Convert.ToBoolean(htConfig["ProductSaleLic"]))
            {
                count += 1;
            };
            if (Convert.ToBoolean(htConfig["FinanceToolLic"]))
            {
                count += 1;
            };
            if (Convert.ToBoolean(htConfig["ContactLic"]))
            {
                count += 1;
            };

            if (count == 1)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Builds a FormFile to MenuText table for one login level. A form qualifies when its menu
        /// text is neither empty nor "-", it is not hidden, and at least one module column is at or
        /// below the matching argument. When bIsGlobal is false, forms with IsGlobal set are left
        /// out as well. For example, with every argument 0, a form with Purchasing 0 qualifies even
        /// if its other columns are higher.
        /// </summary>
        public static Hashtable 讀至散列表_登入級別菜單(int iPurchasing, int iInvoicing, int iInventory, int iProductSale, int iFinanceTool, int iContact, bool bIsGlobal)
        {
            Hashtable htMenu = new Hashtable();

            if (bIsGlobal)
            {
                EVar.selQuery = "SELECT FormFile, MenuText FROM Form WHERE MenuText <>'' AND MenuText <>'-' AND HideMenu=0 AND (Purchasing <= " + iPurchasing.ToString() + " OR invoicing <=" + iInvoicing.ToString() + " OR Inventory <=" + iInventory.ToString() + " OR ProductSale <=" + iProductSale.ToString() + " OR FinanceTool <=" + iFinanceTool.ToString() + " OR Contact <=" + iContact.ToString() + " )";
            }
            else
            {
                // This branch adds IsGlobal = 0 to the filter; the rest matches the global query.
                EVar.selQuery = "SELECT FormFile, MenuText FROM Form WHERE MenuText <>'' AND MenuText <>'-' AND IsGlobal =0 AND HideMenu=0 AND (Purchasing <= " + iPurchasing.ToString() + " OR invoicing <=" + iInvoicing.ToString() + " OR Inventory <=" + iInventory.ToString() + " OR ProductSale <=" + iProductSale.ToString() + " OR FinanceTool <=" + iFinanceTool.ToString() + " OR Contact <=" + iContact.ToString() + " )";
            };
            DataTable dtForm;
            dtForm = NSQL.選數據表(EVar.selQuery, 譯句子("Select Menu Item"));
            foreach (DataRow drForm in dtForm.Rows)
            {
                // A FormFile appearing twice makes Hashtable.Add throw, and no catch here stops it
                // from leaving the method.
                htMenu.Add(drForm["FormFile"], drForm["MenuText"]);
            };
            return htMenu;
        }

        //=== Using Hashtable ===
        public static Hashtable 讀至散列表_用戶翻譯(int ORGANIZATION_ID)
        {
            Hashtable htTranslate = new Hashtable();

            // Builds each key as "lbl" plus ControlName inside the query, using || for SQLite and
            // + for other engines. For example, ControlName "Total" gives key "lblTotal".
            EVar.selQuery = "SELECT " + (NVar.ENUM_DATABASE_TYPE == NEnum.DB_TYPE.SQLite ? "'lbl' || ControlName" : "'lbl' + ControlName") + " AS TextObjectName, UserText FROM Translate WHERE OrganizationID=" + ORGANIZATION_ID.ToString();

            DataTable dtTranslate;
            dtTranslate = NSQL.選數據表(EVar.selQuery, 譯句子("Select Translation"));
            try
            {
                foreach (DataRow dr in dtTranslate.Rows)
                {
                    // A duplicate key stops the loop; the catch shows the error and returns the
                    // entries added so far.
                    htTranslate.Add(dr["TextObjectName"], Convert.ToString(dr["UserText"]));
                }
            }
            catch (Exception err)
            {
                MessageBox.Show(err.Message, 譯句子("Read user Translation to Hashtable"));
            }
            return htTranslate;
        }

        //=== Read Hashtable Key ===
        public static string 編散列表匙(string sFormName, string sControlDocumentName, string sSelection)
        {
            // Joins the organisation ID, form name, control or document name and selection with
            // underscores, each trimmed. For example, organisation 1, "frmSale", "grdItem" and
            // "Qty" give "1_frmSale_grdItem_Qty". All three strings must be non-null, because Trim
            // is called on each.
            if (sFormName.Trim() != null)
            {
                if (sControlDocumentName.Trim() == null && sSelection.Trim() == null)
                {
                    return NVar.ORGANIZATION_ID.ToString() + "_" + sFormName.Trim();
                    //form level
                }
                else
                {
                    if (sSelection.Trim() == null)
                    {
                        return NVar.ORGANIZATION_ID.ToString() + "_" + sFormName.Trim() + "_" + sControlDocumentName.Trim();
                        //Control level
                    }
                    else {
                        return NVar.ORGANIZATION_ID.ToString() + "_" + sFormName.Trim() + "_" + sControlDocumentName.Trim() + "_" + sSelection.Trim();
                        //Selection level
                    }
                }
            }
            else
            {
                return "";
            }
        }

        public static string 編散列表匙(string sWindowsUserName, string sFormName, string sControlDocumentName, string sSelection)
        {
            // Same key shape, with the Windows user name in place of the organisation ID. The user
            // name is not trimmed; for example, "user1", "frmSale", "grdItem" and "Qty" give
            // "user1_frmSale_grdItem_Qty".
            if (sFormName.Trim() != null)
            {
                if (sControlDocumentName.Trim() == null && sSelection.Trim() == null)
                {
                    return sWindowsUserName + "_" + sFormName.Trim();
                    //form level
                }
                else
                {
                    if (sSelection.Trim() == null)
                    {
                        return sWindowsUserName + "_" + sFormName.Trim() + "_" + sControlDocumentName.Trim();
                        //Control level
                    }
                    else
                    {
                        return sWindowsUserName + "_" + sFormName.Trim() + "_" + sControlDocumentName.Trim() + "_" + sSelection.Trim();
                        //Selection level
                    }
                }
            }
            else
            {
                return "";
            }
        }

        //=== Write Last Print ===
        public static string 編最後列印設定值碼(int iDotLeftOffset, int iDotTopOffset, bool bPortrait, bool bLandscape, string sPrinterName)
        {
            // Packs the last print choice into five pipe-separated fields, in the order 解讀最後列印設定
            // splits them: left offset, top offset, portrait, landscape and printer name. Booleans
            // become "True" or "False", so (5, -3, true, false, "P1") gives "5|-3|True|False|P1".
            // A printer name containing | is cut at that character when read back.
            return iDotLeftOffset + "|" + iDotTopOffset + "|" + bPortrait + "|" + bLandscape + "|" + sPrinterName;
        }

        //=== Read Last Print ===
        public static void 解讀最後列印設定(string sKey)
        {
            string strLast = null;
            string[] arrayLast = null;

            // A missing key gives null, which Convert.ToString turns into an empty string, so the
            // defaults below are used.
            strLast = Convert.ToString(NVar.PARAMETER_HASHTABLE[sKey]);
            if (!string.IsNullOrWhiteSpace(strLast))
            {
                // Expects at least five fields, as written by 編最後列印設定值碼; fewer makes the array
                // index throw, and a non-numeric offset makes Convert.ToInt32 throw.
                arrayLast = strLast.Split(Convert.ToChar("|"));
                EVar.piLeftOffset = Convert.ToInt32(arrayLast[0]);
                EVar.piTopOffset = Convert.ToInt32(arrayLast[1]);
                EVar.pbPortrait = Convert.ToBoolean(arrayLast[2]);
                EVar.pbLandscape = Convert.ToBoolean(arrayLast[3]);
                EVar.psPrinterName = Convert.ToString(arrayLast[4]);
            }
            else
            {
                // With nothing stored, the defaults are no offsets, landscape rather than
                // portrait, and an empty printer name.
                EVar.piLeftOffset = 0;
                EVar.piTopOffset = 0;
                EVar.pbPortrait = false;
                EVar.pbLandscape = true;
                EVar.psPrinterName = "";
            }
        }

        /// <summary>
        /// Turns a report object name into a display label, using one of two fixed name sets chosen
        /// by report ID: 1 to 5, or 6 to 49. Unknown names, and any ID outside those ranges, come
        /// back unchanged. For example, "infRemark" gives "Remark" for ID 3, "Envelope Message" for
        /// ID 10, and itself for ID 60.
        /// </summary>
        public static string 譯名稱為文字(string sObjectName, int iReportID)
        {
            if (iReportID >= 1 && iReportID <= 5)
            {
                switch (sObjectName)
                {
                    case "infPay":
                        return "Pay";
                    case "infIssueDate":
                        return "Date";
                    case "infAmount":
                        return "Amount";
                    case "infSentence1":
                        return "Sentence 1";
                    case "infSentence2":
                        return "Sentence 2";
                    case "infCross":
                        return "Cross 'Or Bearer'";
                    case "infAccount":
                        return "Account No";
                    case "infOrganization":
                        return "Name";
                    case "infPhone":
                        return "Tel No";
                    case "infRemark":
                        return "Remark";
                    case "imgDocumentImageFront":
                        return "Cheque Image";
                    case "imgDocumentImageBack":
                        return "Cheque Back";
                    default:
                        return sObjectName;
                }
            }
            else if (iReportID >= 6 && iReportID <= 49)
            {
                // Several names, such as infOrganization and infRemark, appear in both ranges with
                // different labels, so the report ID must be passed correctly.
                switch (sObjectName)
                {
                    case "infTitle":
                        return "Undelivered";
                    case "infOrganization":
                        return "Return To";
                    case "infAddress":
                        return "Return Address";
                    case "infAttention":
                        return "Attention";
                    case "infCompany":
                        return "Mail To";
                    case "infDestination":
                        return "Mailing Address";
                    case "infRemark":
                        return "Envelope Message";
                    case "imgLogo":
                        return "Logo";
                    case "imgArtisticName":
                        return "Artistic Name";
                    case "imgAccreditor":
                        return "Accreditor";
                    case "imgCertificationBody":
                        return "Certification Body";
                    case "imgTradeMark":
                        return "Trade Mark";
                    default:
                        return sObjectName;
                }
            }
            else
            {
                return sObjectName;
            }
        }

        /// <summary>
        /// Assembles a fixed licence agreement text line by line, with blank lines between
        /// paragraphs. (char)34 inserts a double quote around each defined term. It reads no shared
        /// state and returns the same text on every call.
        /// </summary>
        public static string 組協議內容()
        {
            StringBuilder sbEULA = new StringBuilder();

            sbEULA.AppendLine("End User License Agreement");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("NOTICE TO ALL USERS: CAREFULLY READ THE FOLLOWING LEGAL AGREEMENT (" + (char)34 + "AGREEMENT" + (char)34 + "), FOR THE LICENSE OF NBL BUSINESS SUITE OR NBL BUSINESS SERIES  (" + (char)34 + "SOFTWARE" + (char)34 + ") PRODUCED BY ORBITLINE STUDIO (" + (char)34 + "ORBITLINE" + (char)34 + ").");
            sbEULA.AppendLine("");
            sbEULA.AppendLine("BY INSTALLING, COPYING OR OTHERWISE USING THE SOFTWARE, YOU AGREE TO BE BOUND BY THE AGREEMENT OF THE APPLICABLE SOFTWARE. IF YOU DO NOT AGREE TO THIS AGREEMENT, DO NOT INSTALL, COPY OR OTHERWISE USE THE SOFTWARE.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("Copyright. The Software or the Software contained in this package or device is protected by Malaysia copyright laws, international treaty provisions, and all other applicable national laws. The Software must be treated like all other copyrighted materials (e.g. books and musical recordings).");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("LIMITATIONS ON END USER RIGHTS.");
            sbEULA.AppendLine("(a) You may not modify, translate, reproduce, or transfer the right to use the Software.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("(b) You may not resell, sublicense, rent, lease, or lend the Software.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("(c) You may not reverse engineer, reverse compile, disassemble, or otherwise attempt to discover the source code of the Software (except to the extent that this restriction is expressly prohibited by law) or create derivative works based on the Software.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("(d) You agree that You shall only use the Software in a manner that complies with all applicable laws in the jurisdiction in which You use the Software, including, but not limited to, applicable restrictions concerning copyright and other intellectual property rights.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("DISTRIBUTION OF THE SOFTWARE.");
            sbEULA.AppendLine("We allow and encourage all websites, magazines, DVD/CD-ROM vendors, Computer Manufacturers and end-users to copy and distribute the Free or Trial Version Software.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("(a) You may not alter, delete or add any files in the distribution archive.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("(b) The distribution does not include paid version applications and/or registration key files. In particular, you may not distribute a registered piece of this Software.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("(c) No money is charged to the person receiving this Software, beyond reasonable cost of packaging and other overhead.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("Warranty Disclaimer. THE SOFTWARE IS MADE AVAILABLE TO YOU ON " + (char)34 + "AS IS" + (char)34 + " BASIS. NO WARRANTIES, EITHER EXPRESS OR IMPLIED, ARE MADE WITH RESPECT TO THIS SOFTWARE, INCLUDING BUT NOT LIMITED TO THE IMPLIED WARRANTIES OF MERCHANTABILITY AND FITNESS FOR A PARTICULAR PURPOSE AND WARRANTIES FOR NON-INFRINGEMENT OF INTELLECTUAL PROPERTY, AND ORBITLINE EXPRESSLY DISCLAIMS ALL WARRANTIES NOT STATED HEREIN. YOU ASSUME THE ENTIRE RISK AS TO THE QUALITY AND PERFORMANCE OF THE SOFTWARE. SHOULD THE SOFTWARE PROVE DEFECTIVE, YOU, AND NOT ORBITLINE OR AN AUTHORIZED RESELLER, ASSUME THE ENTIRE COST OF NECESSARY SERVICING, REPAIR, OR CORRECTION. YOUR SOLE REMEDY AND THE ENTIRE LIABILITY OF ORBITLINE ARE SET FORTH ABOVE.");
            sbEULA.AppendLine("");

            sbEULA.AppendLine("No Liability for Consequential Damages. YOU AGREE THAT IN NO EVENT SHALL ORBITLINE OR ITS AGENTS BE LIABLE FOR ANY LOSS OF ANTICIPATED PROFITS, LOSS OF DATA, LOSS OF USE, BUSINESS INTERRUPTION, COST OF COVER OR ANY OTHER INDIRECT, INCIDENTAL, SPECIAL, PUNITIVE OR CONSEQUENTIAL DAMAGES WHATSOEVER ARISING OUT OF THE USE OF OR INABILITY TO USE THE SOFTWARE, HOWEVER CAUSED AND ON ANY THEORY OF LIABILITY (WHETHER FOR BREACH OF CONTRACT, TORT (INCLUDING NEGLIGENCE) OR OTHERWISE), EVEN IF ORBITLINE HAS BEEN ADVISED OF THE POSSIBILITY OF SUCH DAMAGES. IN NO EVENT WILL ORBITLINE BE LIABLE TO YOU FOR DAMAGES IN AN AMOUNT GREATER THAN THE FEES PAID FOR THE USE THE FOREGOING LIMITATIONS APPLY TO THE EXTENT PERMITTED BY APPLICABLE LAWS IN YOUR JURISDICTION.");

            return sbEULA.ToString();
        }
        #endregion
    }
}
