/*
 * Static routines that read and write business records: user access levels, print-layout settings,
 * bank accounts, person-in-charge links, job positions, supplier quotations with unit costs,
 * customer offers with unit prices, product bills of material and product web-page entries. Most
 * write routines follow the same steps. They set _EVar.sPopTitle and clear _VNebula.SUCCESS, then
 * validate their IDs. They check for an existing or duplicate row through _EShare helpers, build
 * the SQL text in a StringBuilder and send it through NSQL.寫. A validation failure shows an error
 * MessageBox instead of writing. Read routines first reset a group of shared _EVar fields to
 * defaults, fetch one row with NSQL.讀數據行, copy its columns into those fields and set
 * _VNebula.DATA_READ only on success, so callers must check that flag before using the fields.
 * Results travel through static fields such as _EVar.selQuery, _EVar.piQuoteID and
 * _EVar.piPersonID, so each call overwrites what the previous routine left there.
 */
#region ========== 導入 namespace ==========
using System;
using System.Data;                             // 導入數據庫 namespace
using System.Windows.Forms;                    // 導入視窗表格 namespace
using _NebulaClass = CalvaFen;            // 將 CalvaFen 簡稱為 _NebulaClass
using _VNebula = CalvaFen.NVar;           // 將 CalvaFen.NVar 簡稱為 _VNebula
using _NConvert = CalvaFen.NConvert;      // 將 CalvaFen.NConvert 簡稱為 _NConvert
using _ENum = CalvaFen.NEnum;      // 將 CalvaFen.NEnum 簡稱為 _ENum
using _ESys = Eagle2CSClass.ESystem;           // 將 Eagle2CSClass.ESystem 簡稱為 _ESys
using _EShare = Eagle2CSClass.EShare;          // 將 Eagle2CSClass.EShare 簡稱為 _EShare
using _EE = Eagle2CSClass.EEnum;               // 將 Eagle2CSClass.EEnum 簡稱為 _EE
using System.Text;
using _EVar = Eagle2CSClass.EVar;
#endregion

namespace Eagle2CSClass
{
	/// <summary>
	/// Master Subroutine
	/// </summary>
    public static class ESubMaster
    {
        #region ========== 「用戶權限」子程序 ==========
        /// <summary>
        /// Inserts or updates the UserLevel row of one person. When 查存在 finds no row for iPersonID,
        /// an INSERT with every column is built; otherwise an UPDATE overwrites every column except
        /// PersonID. _EVar.piPersonID is assigned before validation, so it changes even when the
        /// call is rejected.
        /// </summary>
        public static void 維用戶權限(int iPersonID, int ORGANIZATION_ID, int iPurchasing, int iInvoicing, int iInventory, int iProductSale, int iFinanceTool
			, int iContact, bool bIsGlobal, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            // The caption goes into the shared _EVar.sPopTitle so that the error box below and the
            // NSQL.寫 call use the same title.
            _EVar.sPopTitle = _ESys.譯句子("Maintain UserLevel");

            _EVar.piPersonID = iPersonID;

            // Cleared before validation, so a rejected call leaves SUCCESS false for the caller.
            _VNebula.SUCCESS = false;

            // Only positive person IDs reach the database; 0 and any negative value go to the
            // error box.
            if (iPersonID > 0)
            {
                StringBuilder sb = new StringBuilder();

                // This existence test chooses between INSERT and UPDATE, so calling the method
                // twice for the same person updates the row instead of adding a second one.
                if (_EShare.查存在(_EE.Table.USER_LEVEL, iPersonID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID) == false)
                {
                    // Every value, numeric or not, is written as a quoted literal, and the
                    // database converts it to the column type.
                    sb.Append("INSERT INTO UserLevel (PersonID,  OrganizationID,  Purchasing,  Invoicing,  Inventory,  ProductSale,  FinanceTool,  Contact,  IsGlobal) VALUES ");
                    sb.Append("('" + iPersonID.ToString() + "', ");
                    sb.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append("'" + iPurchasing.ToString() + "', ");
                    sb.Append("'" + iInvoicing.ToString() + "', ");
                    sb.Append("'" + iInventory.ToString() + "', ");
                    sb.Append("'" + iProductSale.ToString() + "', ");
                    sb.Append("'" + iFinanceTool.ToString() + "', ");
                    sb.Append("'" + iContact.ToString() + "', ");
                    // The boolean goes through _NConvert.翻是否為一零 and is quoted like the numbers; it
                    // is the last value, so the closing parenthesis follows.
                    sb.Append("'" + _NConvert.翻是否為一零(bIsGlobal) + "')");
                }
                else
                {
                    sb.Append("UPDATE UserLevel SET ");
                    sb.Append("OrganizationID='" + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append("Purchasing='" + iPurchasing.ToString() + "', ");
                    sb.Append("Invoicing='" + iInvoicing.ToString() + "', ");
                    sb.Append("Inventory='" + iInventory.ToString() + "', ");
                    sb.Append("ProductSale='" + iProductSale.ToString() + "', ");
                    sb.Append("FinanceTool='" + iFinanceTool.ToString() + "', ");
                    sb.Append("Contact='" + iContact.ToString() + "', ");
                    sb.Append("IsGlobal='" + _NConvert.翻是否為一零(bIsGlobal) + "' ");
                    // PersonID is the key of the UPDATE and is never itself rewritten.
                    sb.Append("WHERE PersonID=" + iPersonID.ToString());
                }

                // Only this branch reaches the database; the rejected-ID branch writes nothing.
                _NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("PersonID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion

        #region ========== 「用戶權限」子程序 ==========
        /// <summary>
        /// Deletes the UserLevel row of a positive person ID; any other ID shows an error and
        /// leaves SUCCESS false.
        /// </summary>
        public static void 刪用戶權限(int iPersonID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Delete UserLevel");
            _VNebula.SUCCESS = false;

            if (iPersonID > 0)
            {
				// The statement is kept in the shared _EVar.selQuery, which the next routine that
				// builds a query overwrites.
				_EVar.selQuery = "DELETE FROM UserLevel WHERE PersonID=" + iPersonID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("PersonID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion
				
		#region ========== 「查存取登入用戶的訪問權限級別」子程序 ==========
		/// <summary>
		/// Returns the IsGlobal flag from a person's UserLevel row through NSQL.取是否. Person ID 0
		/// returns true at once without any query, so that ID always counts as global here.
		/// </summary>
		public static bool 取用戶全球權限(int iPersonID)
		{
			if (iPersonID == 0) return true;
			
			_EVar.selQuery = "SELECT IsGlobal FROM UserLevel WHERE PersonID=" + iPersonID.ToString();
			return _NebulaClass.NSQL.取是否(_EVar.selQuery, _ESys.譯句子("Get Global Access Level"), false);
		}
        #endregion

        #region ========== 讀「用戶權限」子程序 ==========
        /// <summary>
        /// Loads one person's UserLevel row into shared _EVar fields. Organization is reset to -1,
        /// every level to 0 and the global flag to false before the query, so when no row is read
        /// the caller finds these defaults together with DATA_READ false.
        /// </summary>
        public static void 讀用戶權限(int iPersonID)
        {
            _EVar.piOrganizationID = -1;
            _EVar.palPurchasing = 0;
            _EVar.palInvoicing = 0;
            _EVar.palInventory = 0;
            _EVar.palProductSale = 0;
            _EVar.palFinanceTool = 0;
            _EVar.palContact = 0;
            _EVar.pbIsGlobal = false;
			
            // Becomes true only at the end of the success branch, after every field has been
            // copied.
            _VNebula.DATA_READ = false;
			
			_EVar.selQuery ="SELECT OrganizationID, Purchasing, Invoicing, Inventory, ProductSale, FinanceTool, Contact, IsGlobal " +
			 "FROM UserLevel WHERE PersonID=" + iPersonID.ToString();
			DataRow dRow = _NebulaClass.NSQL.讀數據行(_EVar.selQuery, _ESys.譯句子("Read Access Level"));
			// SUCCESS here is the flag left by 讀數據行; when it is false, dRow is not touched.
			if (_VNebula.SUCCESS)
			{
				_EVar.piOrganizationID = Convert.ToInt32(dRow["OrganizationID"]);
				_EVar.palPurchasing = Convert.ToInt32(dRow["Purchasing"]);
                _EVar.palInvoicing = Convert.ToInt32(dRow["Invoicing"]);
                _EVar.palInventory = Convert.ToInt32(dRow["Inventory"]);
                _EVar.palProductSale = Convert.ToInt32(dRow["ProductSale"]);
                _EVar.palFinanceTool = Convert.ToInt32(dRow["FinanceTool"]);
                _EVar.palContact = Convert.ToInt32(dRow["Contact"]);
                // Read as a boolean, while the write routines store the flag through 翻是否為一零.
                _EVar.pbIsGlobal = Convert.ToBoolean(dRow["IsGlobal"]);
				
				_VNebula.DATA_READ = true;
			}
        }
        #endregion

        #region ========== 「列印設定」子程序 ==========
        /// <summary>
        /// Inserts or updates one print-layout object. _EShare.取證 locates the object by name,
        /// report, document and organization. A negative result means no match, so a new
        /// ReportObjectID is taken from 取下證 and an INSERT is built. Otherwise the found row is
        /// rewritten in full. Afterwards _EVar.piReportObjectID holds the ID that was written, or
        /// -1 when validation failed.
        /// </summary>
        public static void 維列印設定(int ORGANIZATION_ID, int iReportID, int iDocumentID, string sReportObject, string sReportObjectName, int iDotLeft, int iDotTop, int iDotWidth, int iDotHeight,
            string sFontName, int iFontSize, int iFontStyleCode, string sFontColor, string sAlignment, int iDecimalPlace, string sObjectType, bool bShowObject, bool bBackPage, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Maintain PrintSetting");
            _EVar.piReportObjectID = -1;  // 清零

            _VNebula.SUCCESS = false;

            // Needs a positive report ID and an object name that is not blank. The other text
            // arguments are not checked, and each must be non-null because .Replace is called on
            // it.
            if (iReportID > 0 && string.IsNullOrWhiteSpace(sReportObject) == false)
            {
                StringBuilder sb = new StringBuilder();
                _EVar.piReportObjectID = _EShare.取證(_EE.Table.PRINT_SETTING, sReportObject, "", iReportID, iDocumentID, ORGANIZATION_ID, 0, new DateTime());

                if (_EVar.piReportObjectID < 0)
                {
                    // 取下證 is called only after the lookup missed, so an object that already exists
                    // keeps its ID.
                    _EVar.piReportObjectID = _EShare.取下證(_EE.Table.PRINT_SETTING);

                    sb.Append("INSERT INTO PrintSetting (ReportObjectID, OrganizationID, ReportID, DocumentID, ReportObject, ReportObjectName, DotLeft, DotTop, DotWidth, DotHeight, FontName, FontSize, FontStyleCode, FontColor, Alignment, DecimalPlace, ObjectType, ShowObject, BackPage) VALUES ");
                    sb.Append("('" + _EVar.piReportObjectID.ToString() + "', ");
                    sb.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append("'" + iReportID.ToString() + "', ");
                    sb.Append("'" + iDocumentID.ToString() + "', ");
                    // SQL_N supplies the opening of each text literal and the closing quote is
                    // appended after the value. Single quotes inside the value are doubled so they
                    // stay part of the text, and surrounding spaces are trimmed before storing.
                    sb.Append(_VNebula.SQL_N + sReportObject.Replace("'", "''").Trim() + "', ");
                    sb.Append(_VNebula.SQL_N + sReportObjectName.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + iDotLeft.ToString() + "', ");
                    sb.Append("'" + iDotTop.ToString() + "', ");
                    sb.Append("'" + iDotWidth.ToString() + "', ");
                    sb.Append("'" + iDotHeight.ToString() + "', ");
                    sb.Append(_VNebula.SQL_N + sFontName.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + iFontSize.ToString() + "', ");
                    sb.Append("'" + iFontStyleCode.ToString() + "', ");
                    sb.Append(_VNebula.SQL_N + sFontColor.Replace("'", "''").Trim() + "', ");
                    sb.Append(_VNebula.SQL_N + sAlignment.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + iDecimalPlace.ToString() + "', ");
                    sb.Append(_VNebula.SQL_N + sObjectType.Replace("'", "''").Trim() + "', ");
                    // Both flags go through 翻是否為一零 and are the last two values of the row.
                    sb.Append("'" + _NConvert.翻是否為一零(bShowObject) + "', ");
                    sb.Append("'" + _NConvert.翻是否為一零(bBackPage) + "')");
                }
                else
                {
                    // The UPDATE also rewrites OrganizationID, ReportID, DocumentID and
                    // ReportObject, the lookup key, with the same values that found the row.
                    sb.Append("UPDATE PrintSetting SET ");
                    sb.Append("OrganizationID='" + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append("ReportID='" + iReportID.ToString() + "', ");
                    sb.Append("DocumentID='" + iDocumentID.ToString() + "', ");
                    sb.Append("ReportObject= " + _VNebula.SQL_N + sReportObject.Replace("'", "''").Trim() + "', ");
                    sb.Append("ReportObjectName= " + _VNebula.SQL_N + sReportObjectName.Replace("'", "''").Trim() + "', ");
                    sb.Append("DotLeft='" + iDotLeft.ToString() + "', ");
                    sb.Append("DotTop='" + iDotTop.ToString() + "', ");
                    sb.Append("DotWidth='" + iDotWidth.ToString() + "', ");
                    sb.Append("DotHeight='" + iDotHeight.ToString() + "', ");
                    sb.Append("FontName= " + _VNebula.SQL_N + sFontName.Replace("'", "''").Trim() + "', ");
                    sb.Append("FontSize='" + iFontSize.ToString() + "', ");
                    sb.Append("FontStyleCode='" + iFontStyleCode.ToString() + "', ");
                    sb.Append("FontColor= " + _VNebula.SQL_N + sFontColor.Replace("'", "''").Trim() + "', ");
                    sb.Append("Alignment= " + _VNebula.SQL_N + sAlignment.Replace("'", "''").Trim() + "', ");
                    sb.Append("DecimalPlace='" + iDecimalPlace.ToString() + "', ");
                    sb.Append("ObjectType= " + _VNebula.SQL_N + sObjectType.Replace("'", "''").Trim() + "', ");
                    sb.Append("ShowObject='" + _NConvert.翻是否為一零(bShowObject) + "', ");
                    sb.Append("BackPage='" + _NConvert.翻是否為一零(bBackPage) + "' ");
                    // The row is addressed by the ID that 取證 returned, not by the natural key.
                    sb.Append("WHERE ReportObjectID=" + _EVar.piReportObjectID.ToString());
                }

                _NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
            }
            else
            {
                // Reached when the report ID is 0 or less or the object name is blank.
                MessageBox.Show(_ESys.譯整段句子("Report Object") + " MUST NOT Blank.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Adds a print-layout object only when no object with the same name, report, document and
        /// organization exists. Unlike 維列印設定 it never updates and takes no font colour, so
        /// FontColor is absent from the INSERT. A match is reported by a message box, or in 靜默 mode
        /// only through _VNebula.EXIST. In both cases _EVar.piReportObjectID then holds the
        /// existing object's ID.
        /// </summary>
        public static void 增列印設定(int ORGANIZATION_ID, int iReportID, int iDocumentID, string sReportObject, string sReportObjectName, int iDotLeft, int iDotTop, int iDotWidth, int iDotHeight,
            string sFontName, int iFontSize, int iFontStyleCode, string sAlignment, int iDecimalPlace, string sObjectType, bool bShowObject, bool bBackPage, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("New PrintSetting");
            _EVar.piReportObjectID = -1;  // 清零
			
			// EXIST and SUCCESS both start false, so a caller can tell a duplicate (EXIST true)
			// from a rejected call (both still false).
			_VNebula.EXIST = false;
            _VNebula.SUCCESS = false;

            // Report IDs above 5 are accepted with any document ID, while report IDs from 1 to 5
            // also need a positive document ID. For example, report 7 with document 0 passes,
            // report 3 with document 0 goes to the error box, and report 3 with document 12
            // passes.
            if (iReportID > 0 && string.IsNullOrWhiteSpace(sReportObject) == false
				&& (iReportID > 5 || (iReportID <= 5 && iDocumentID > 0)))
            {
                _EVar.piReportObjectID = _EShare.取證(_EE.Table.PRINT_SETTING, sReportObject, "", iReportID, iDocumentID, ORGANIZATION_ID, 0, new DateTime());

                if (_EVar.piReportObjectID < 0)
                {
                    StringBuilder sb = new StringBuilder();
                    _EVar.piReportObjectID = _EShare.取下證(_EE.Table.PRINT_SETTING);

                    sb.Append("INSERT INTO PrintSetting (ReportObjectID, OrganizationID, ReportID, DocumentID, ReportObject, ReportObjectName, DotLeft, DotTop, DotWidth, DotHeight, FontName, FontSize, FontStyleCode, Alignment, DecimalPlace, ObjectType, ShowObject, BackPage) VALUES ");
                    sb.Append("('" + _EVar.piReportObjectID.ToString() + "', ");
                    sb.Append("'" + ORGANIZATION_ID.ToString() + "', ");
                    sb.Append("'" + iReportID.ToString() + "', ");
                    sb.Append("'" + iDocumentID.ToString() + "', ");
                    sb.Append(_VNebula.SQL_N + sReportObject.Replace("'", "''").Trim() + "', ");
                    sb.Append(_VNebula.SQL_N + sReportObjectName.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + iDotLeft.ToString() + "', ");
                    sb.Append("'" + iDotTop.ToString() + "', ");
                    sb.Append("'" + iDotWidth.ToString() + "', ");
                    sb.Append("'" + iDotHeight.ToString() + "', ");
                    sb.Append(_VNebula.SQL_N + sFontName.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + iFontSize.ToString() + "', ");
                    sb.Append("'" + iFontStyleCode.ToString() + "', ");
                    sb.Append(_VNebula.SQL_N + sAlignment.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + iDecimalPlace.ToString() + "', ");
                    sb.Append(_VNebula.SQL_N + sObjectType.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + _NConvert.翻是否為一零(bShowObject) + "', ");
                    sb.Append("'" + _NConvert.翻是否為一零(bBackPage) + "')");

                    // The write stays inside the miss branch, so nothing is sent for a duplicate.
                    _NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                }
                else
                {
                    // Only 靜默 suppresses the message here; every other mode, 軟報 included, shows
                    // it.
                    if (ePopMessage == _ENum.POP.靜默)
                    {
                        _VNebula.EXIST = true;
                    }
                    else
                    {
                        MessageBox.Show(_ESys.譯整段句子("ReportObject") + " '" + sReportObject + "' existed.", _EVar.sPopTitle
						    , MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                // The same message covers a blank name, a report ID of 0 or less, and a failed
                // report/document rule.
                MessageBox.Show(_ESys.譯整段句子("ReportObject") + " MUST NOT Blank.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Updates a print-layout object addressed directly by ReportObjectID, after 查存在 confirms
        /// the ID exists. OrganizationID, ObjectType and BackPage are not in this UPDATE and keep
        /// their stored values. No check is made that the new name clashes with another object.
        /// </summary>
        public static void 改列印設定(int iReportObjectID, int iReportID, int iDocumentID, string sReportObject, string sReportObjectName, int iDotLeft, int iDotTop, int iDotWidth, int iDotHeight,
            string sFontName, int iFontSize, int iFontStyleCode, string sFontColor, string sAlignment, int iDecimalPlace, bool bShowObject, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting");
			
            _VNebula.SUCCESS = false;
            if (_EShare.查存在(_EE.Table.PRINT_SETTING, iReportObjectID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
            {
                StringBuilder sb = new StringBuilder();

                sb.Append("UPDATE PrintSetting SET ");
                // ReportID and DocumentID can be moved here without the report/document rule that
                // 增列印設定 applies.
                sb.Append("ReportID='" + iReportID.ToString() + "', ");
                sb.Append("DocumentID='" + iDocumentID.ToString() + "', ");
                sb.Append("ReportObject= " + _VNebula.SQL_N + sReportObject.Replace("'", "''").Trim() + "', ");
                sb.Append("ReportObjectName= " + _VNebula.SQL_N + sReportObjectName.Replace("'", "''").Trim() + "', ");
                sb.Append("DotLeft='" + iDotLeft.ToString() + "', ");
                sb.Append("DotTop='" + iDotTop.ToString() + "', ");
                sb.Append("DotWidth='" + iDotWidth.ToString() + "', ");
                sb.Append("DotHeight='" + iDotHeight.ToString() + "', ");
                sb.Append("FontName= " + _VNebula.SQL_N + sFontName.Replace("'", "''").Trim() + "', ");
                sb.Append("FontSize='" + iFontSize.ToString() + "', ");
                sb.Append("FontStyleCode='" + iFontStyleCode.ToString() + "', ");
                sb.Append("FontColor= " + _VNebula.SQL_N + sFontColor.Replace("'", "''").Trim() + "', ");
                sb.Append("Alignment= " + _VNebula.SQL_N + sAlignment.Replace("'", "''").Trim() + "', ");
                sb.Append("DecimalPlace='" + iDecimalPlace.ToString() + "', ");
                sb.Append("ShowObject='" + _NConvert.翻是否為一零(bShowObject) + "' ");
                sb.Append("WHERE ReportObjectID=" + iReportObjectID.ToString());
				
				_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
			}
			else
			{
				MessageBox.Show("ReportObjectID NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
        }
        /// <summary>
        /// Deletes one print-layout object by ID. Only 0 is rejected; any other value, negative
        /// included, goes into the DELETE, which removes nothing when no row has that ID.
        /// </summary>
        public static void 刪列印設定(int iReportObjectID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Remove PrintSetting");
            _VNebula.SUCCESS = false;

            if (iReportObjectID != 0)
            {
				_EVar.selQuery = "DELETE FROM PrintSetting WHERE ReportObjectID=" + iReportObjectID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("ReportObjectID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Moves or resizes one print-layout object found by its natural key (name, report,
        /// document, organization) and rewrites only DotLeft, DotTop, DotWidth and DotHeight. The
        /// found ID is left in _EVar.piReportObjectID, also when the object is missing.
        /// </summary>
        public static void 改列印設定_位置(int ORGANIZATION_ID, int iReportID, int iDocumentID, string sReportObject, 
            int iDotLeft, int iDotTop, int iDotWidth, int iDotHeight, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting");
            _VNebula.SUCCESS = false;

            _EVar.piReportObjectID = _EShare.取證(_EE.Table.PRINT_SETTING, sReportObject, "", 
				iReportID, iDocumentID, ORGANIZATION_ID, 0, new DateTime());
            // A lookup result of 0 counts as missing here along with negatives, while 維列印設定 treats
            // only negative results as missing.
            if (_EVar.piReportObjectID > 0)
            {
                StringBuilder sb = new StringBuilder();

                sb.Append("UPDATE PrintSetting SET ");
                sb.Append("DotLeft='" + iDotLeft.ToString() + "', ");
                sb.Append("DotTop='" + iDotTop.ToString() + "', ");
                sb.Append("DotWidth='" + iDotWidth.ToString() + "', ");
                sb.Append("DotHeight='" + iDotHeight.ToString() + "' ");
                sb.Append("WHERE ReportObjectID=" + _EVar.piReportObjectID.ToString());
				
				_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("ReportObjectID NOT exist.", _EVar.sPopTitle, 
					MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
		}
		
        /// <summary>
        /// Sets only the BackPage flag of one print-layout object, after 查存在 confirms the ID
        /// exists.
        /// </summary>
        public static void 改列印設定_物件面(int iReportObjectID, bool bBackPage, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting Back Page");
            _VNebula.SUCCESS = false;
			
            if (_EShare.查存在(_EE.Table.PRINT_SETTING, iReportObjectID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
            {
                StringBuilder sb = new StringBuilder();

                sb.Append("UPDATE PrintSetting SET ");
                sb.Append("BackPage='" + _NConvert.翻是否為一零(bBackPage) + "' ");
                sb.Append("WHERE ReportObjectID=" + iReportObjectID.ToString());
				
				_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
			}
			else
			{
				MessageBox.Show("ReportObjectID NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}
		
        /// <summary>
        /// Rewrites font name, size, style, colour, alignment and decimal places of one
        /// print-layout object found by its natural key. Position, size and the show/back-page
        /// flags are left untouched.
        /// </summary>
        public static void 改列印設定_字型(int ORGANIZATION_ID, int iReportID, int iDocumentID, string sReportObject, 
            string sFontName, int iFontSize, int iFontStyleCode, string sFontColor, 
            string sAlignment, int iDecimalPlace, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting");
            _VNebula.SUCCESS = false;

            _EVar.piReportObjectID = _EShare.取證(_EE.Table.PRINT_SETTING, sReportObject, "", 
				iReportID, iDocumentID, ORGANIZATION_ID, 0, new DateTime());
            // Same found/missing rule as 改列印設定_位置: only a positive ID is updated.
            if (_EVar.piReportObjectID > 0)
            {
                StringBuilder sb = new StringBuilder();

                sb.Append("UPDATE PrintSetting SET ");
                sb.Append("FontName= " + _VNebula.SQL_N + sFontName.Replace("'", "''").Trim() + "', ");
                sb.Append("FontSize='" + iFontSize.ToString() + "', ");
                sb.Append("FontStyleCode='" + iFontStyleCode.ToString() + "', ");
                sb.Append("FontColor= " + _VNebula.SQL_N + sFontColor.Replace("'", "''").Trim() + "', ");
                sb.Append("Alignment= " + _VNebula.SQL_N + sAlignment.Replace("'", "''").Trim() + "', ");
                sb.Append("DecimalPlace='" + iDecimalPlace.ToString() + "' ");
                sb.Append("WHERE ReportObjectID=" + _EVar.piReportObjectID.ToString());
				
				_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("ReportObjectID NOT exist.", _EVar.sPopTitle, 
					MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
		}
        /// <summary>
        /// Deletes every print-layout object of one report, document and organization in one
        /// statement. It uses the same report/document rule as 增列印設定: report 2 with document 0 is
        /// refused, report 9 with document 0 removes all objects of report 9 with document 0 in
        /// that organization.
        /// </summary>
        public static void 除列印設定(int ORGANIZATION_ID, int iReportID, int iDocumentID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Remove PrintSetting");
            _VNebula.SUCCESS = false;

            if (iReportID > 5 || (iReportID <= 5 && iDocumentID > 0))
            {
				_EVar.selQuery = "DELETE FROM PrintSetting WHERE ReportID=" + iReportID.ToString() + 
				" AND DocumentID=" + iDocumentID.ToString() + " AND OrganizationID=" + ORGANIZATION_ID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("ReportObjectID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Returns the DotWidth of one print-layout object matched by report, document, name and
        /// organization. The name is escaped and trimmed exactly as the write routines store it, so
        /// a name passed with surrounding spaces still matches.
        /// </summary>
        public static int 取列印物件寬度設定(int ORGANIZATION_ID, int iReportID, int iDocumentID, string sReportObject)
        {
			_EVar.selQuery = "SELECT DotWidth FROM PrintSetting WHERE ReportID=" + iReportID.ToString() + 
				" AND DocumentID=" + iDocumentID.ToString() + " AND ReportObject= " + _VNebula.SQL_N + 
				sReportObject.Replace("'", "''").Trim() + "' AND OrganizationID=" + ORGANIZATION_ID.ToString();
			return _NebulaClass.NSQL.取算整數(_EVar.selQuery, _ESys.譯句子("Get Print Setting width settin"), 0);
		}
        /// <summary>
        /// Same lookup as 取列印物件寬度設定 but returns FontName, with an empty string passed to 取字串 where
        /// the width query passes 0 to 取算整數.
        /// </summary>
        public static string 取列印物件字型(int ORGANIZATION_ID, int iReportID, int iDocumentID, string sReportObject)
        {
			_EVar.selQuery = "SELECT FontName FROM PrintSetting WHERE ReportID=" + iReportID.ToString() + 
				" AND DocumentID=" + iDocumentID.ToString() + " AND ReportObject= " + _VNebula.SQL_N + 
				sReportObject.Replace("'", "''").Trim() + "' AND OrganizationID=" + ORGANIZATION_ID.ToString();
			return _NebulaClass.NSQL.取字串(_EVar.selQuery, _ESys.譯句子("Get Print Setting Font"), "");
		}
		
        /// <summary>
        /// Tells whether any print-layout object exists, in one organization, for the report ID
        /// that _ESys.取報告證 gives for the report file. A report ID of 0 returns false without a
        /// query. The query text starts at the column list without SELECT, the form every 查有無 call
        /// in this class uses.
        /// </summary>
        public static bool 查列印設定是否已設(int ORGANIZATION_ID, string sReportFile)
        {
			if (_ESys.取報告證(sReportFile) == 0)
				return false;
				
			// _ESys.取報告證 is called a second time to build the filter; the value from the first
			// call is not kept.
			_EVar.selQuery = " ReportObjectID FROM PrintSetting WHERE ReportID=" + _ESys.取報告證(sReportFile) + 
				" AND OrganizationID=" + ORGANIZATION_ID.ToString();
			return _NebulaClass.NSQL.查有無(_EVar.selQuery, _ESys.譯句子("Check Print Setting setup"), false);
		}
        /// <summary>
        /// Same check by report and document IDs. Only when both are 0 is false returned without a
        /// query; report 0 with a non-zero document still queries.
        /// </summary>
        public static bool 查列印設定是否已設(int ORGANIZATION_ID, int iReportID, int iDocumentID)
        {
			if (iReportID == 0 && iDocumentID == 0)
				return false;
				
			_EVar.selQuery = " ReportObjectID FROM PrintSetting WHERE ReportID=" + iReportID.ToString() + 
				" AND DocumentID=" + iDocumentID.ToString() + " AND OrganizationID=" + ORGANIZATION_ID.ToString();
			return _NebulaClass.NSQL.查有無(_EVar.selQuery, _ESys.譯句子("Check Print Setting setup"), false);
		}
		
        /// <summary>
        /// Fills or clears the rows with ID 0 in Communication, Company, Item and Person. With
        /// bSetIDZero true each row gets placeholder text, and with false the same columns are set
        /// to empty strings. A table's UPDATE is appended to the shared StringBuilder only when 查存在
        /// finds its row 0. A missing row shows a message and its statement is left out, and
        /// whatever was built goes to NSQL.寫 in one call at the end.
        /// </summary>
        public static void 更列印設定_零主要證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting Master ID 0");
            _VNebula.SUCCESS = false;
			
			// One builder collects the statements of all four tables.
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.COMMUNICATION, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE Communication SET ");
				if (bSetIDZero == true)
				{
					// char(13) is concatenated by the database, so the stored address contains
					// line breaks. The tab characters between column names and '=' are only
					// whitespace inside the SQL.
					sb.Append("Place\t\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area,', "); // \n
					sb.Append("PostalCode\t='999999', ");
					sb.Append("WebSite\t\t='www.anycompany.com', ");
					sb.Append("PhoneNo\t\t='99-9999-9999', ");
					sb.Append("HandPhone\t='999-999-9999', ");
					sb.Append("FaxNo\t\t='99-9999-9999', ");
					sb.Append("Email\t\t='email@anycompany.com', ");
					sb.Append("MailAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country' ");
				}
				else
				{
					// The clearing form writes empty strings, not NULL, so the columns still hold
					// a value.
					sb.Append("Place\t\t='', ");
					sb.Append("PostalCode\t='', ");
					sb.Append("WebSite\t\t='', ");
					sb.Append("PhoneNo\t\t='', ");
					sb.Append("HandPhone\t='', ");
					sb.Append("FaxNo\t\t='', ");
					sb.Append("Email\t\t='', ");
					sb.Append("MailAddress\t='' ");
				}
				// The next table's UPDATE is appended straight after this WHERE clause in the same
				// builder.
				sb.Append("WHERE CommunicationID=0");
			}
			else
			{
                MessageBox.Show("CommunicationID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
			
			// Each table is checked on its own, so a missing Communication row 0 does not stop the
			// Company statement.
			if (_EShare.查存在(_EE.Table.COMPANY, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE Company SET ");
				if (bSetIDZero == true)
				{
					sb.Append("CompanyCode\t\t='Company Code', ");
					sb.Append("CompanyName\t\t='Company Name', ");
					sb.Append("CompanyBranch\t='Company Branch', ");
					sb.Append("RegistrationNo\t='Reg123-456-789', ");
					sb.Append("CompanyNote\t='Company Note' ");
				}
				else
				{
					sb.Append("CompanyCode\t\t='', ");
					sb.Append("CompanyName\t    ='', ");
					sb.Append("CompanyBranch\t='', ");
					sb.Append("RegistrationNo\t='', ");
					sb.Append("CompanyNote\t    ='' ");
				}
				sb.Append("WHERE CompanyID=0");
			}
			else
			{
                MessageBox.Show("CompanyID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			if (_EShare.查存在(_EE.Table.ITEM, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE Item SET ");
				if (bSetIDZero == true)
				{
					sb.Append("ItemCode\t='Item Code', ");
					sb.Append("ItemName\t='Item Name', ");
					sb.Append("ItemNo\t='Item No', ");
					sb.Append("ItemFeature\t='Item Feature', ");
					sb.Append("ItemSpecification\t='Item Specification', ");
					sb.Append("ItemNote\t    ='Item Note' ");
				}
				else
				{
					sb.Append("ItemCode\t='', ");
					sb.Append("ItemName\t='', ");
					sb.Append("ItemNo\t='', ");
					sb.Append("ItemFeature\t='', ");
					sb.Append("ItemSpecification\t='', ");
					sb.Append("ItemNote\t    ='' ");
				}
				sb.Append("WHERE ItemID=0");
			}
			else
			{
                MessageBox.Show("ItemID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			if (_EShare.查存在(_EE.Table.PERSON, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE Person SET ");
				if (bSetIDZero == true)
				{
					sb.Append("FullName\t\t='Full Name', ");
					sb.Append("GivenName\t='Given Name', ");
					sb.Append("Surname\t='Surname', ");
					sb.Append("IdentityNo\t='Identity No', ");
					sb.Append("PersonNote\t='Person Note' ");
				}
				else
				{
					sb.Append("FullName\t\t='', ");
					sb.Append("GivenName\t='', ");
					sb.Append("Surname\t='', ");
					sb.Append("IdentityNo\t='', ");
					sb.Append("PersonNote\t='' ");
				}
				sb.Append("WHERE PersonID=0");
			}
			else
			{
                MessageBox.Show("PersonID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			// Runs after all four checks, including when some rows were missing and their
			// statements were left out.
			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
		}
        /// <summary>
        /// Fills or clears the Voucher row with ID 0 in the same way as 更列印設定_零主要證. Only one table
        /// is involved, so a missing row returns before NSQL.寫 is called.
        /// </summary>
        public static void 更列印設定_零憑單證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting Voucher ID 0");
            _VNebula.SUCCESS = false;
			
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.VOUCHER, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE Voucher SET ");
				if (bSetIDZero == true)
				{
					sb.Append("VoucherNo\t\t='VR0123456789', ");
					sb.Append("VoucherAttention\t='To whom may concern', ");
					sb.Append("VoucherTo\t    ='Your Cutomer Name or Buyer Name', ");
					// Address lines are joined with char(13) as in the other placeholder
					// addresses.
					sb.Append("VoucherAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("VoucherNote\t    ='Voucher Note' ");
				}
				else
				{
					sb.Append("VoucherNo\t\t='', ");
					sb.Append("VoucherAttention\t='', ");
					sb.Append("VoucherTo\t    ='', ");
					sb.Append("VoucherAddress\t='', ");
					sb.Append("VoucherNote\t    ='' ");
				}
				sb.Append("WHERE VoucherID=0");
			}
			else
			{
                MessageBox.Show("VoucherID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
				// Returning here means nothing is sent when the only row is absent.
				return;
			}

			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
		}
        /// <summary>
        /// Fills or clears row 0 of Quotation and UnitCost. In the filled form QuoteDate is today's
        /// date and the amounts are sample values. In the cleared form the date falls back to the
        /// fixed early date written below, and numbers fall back to 0.
        /// </summary>
        public static void 更列印設定_零材料報價證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting Quotation ID 0");
            _VNebula.SUCCESS = false;
			
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.QUOTATION, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE Quotation SET ");
				if (bSetIDZero == true)
				{
					// Today's date is written into the literal, so running this on different days
					// stores different dates in row 0.
					sb.Append("QuoteDate\t='" + DateTime.Today.ToString("yyy-MM-dd") + "', ");
					sb.Append("QuoteValid\t='999', ");
					sb.Append("QuoteTax\t='0.999', ");
					sb.Append("QuoteGST\t='0.999', ");
					sb.Append("QuoteRemark\t='Quote Remark' ");
				}
				else
				{
					sb.Append("QuoteDate\t='2000-1-1', ");
					sb.Append("QuoteValid\t='0', ");
					sb.Append("QuoteTax\t='0', ");
					sb.Append("QuoteGST\t='0', ");
					sb.Append("QuoteRemark\t='' ");
				}
				sb.Append("WHERE QuoteID=0");
			}
			else
			{
                MessageBox.Show("QuoteID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			// Checked independently of Quotation: a missing Quotation row 0 does not stop the
			// UnitCost statement.
			if (_EShare.查存在(_EE.Table.UNIT_COST, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE UnitCost SET ");
				if (bSetIDZero == true)
				{
					sb.Append("Cost\t='999.99', ");
					sb.Append("MaterialFee\t='9.99', ");
					sb.Append("MaterialCharge\t='0.999', ");
					sb.Append("MaterialMOQ  ='99999999', ");
					sb.Append("MaterialTolerance='0.999', ");
					sb.Append("ShipIn='999', ");
					sb.Append("CostNote\t='Cost Note' ");
				}
				else
				{
					sb.Append("Cost\t='0', ");
					sb.Append("MaterialFee\t='0', ");
					sb.Append("MaterialCharge\t='0', ");
					sb.Append("MaterialMOQ  ='0', ");
					sb.Append("MaterialTolerance='0', ");
					sb.Append("ShipIn='0', ");
					sb.Append("CostNote\t='' ");
				}
				sb.Append("WHERE CostID=0");
			}
			else
			{
                MessageBox.Show("CostID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			// Both statements, or whichever were built, are sent together.
			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
        }
        /// <summary>
        /// Fills or clears row 0 of PurchaseOrderInstruction and PurchaseOrder, using the same
        /// check, append and single-send steps as the other row-0 routines.
        /// </summary>
        public static void 更列印設定_零採購訂單證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting PurchaseOrder ID 0");
            _VNebula.SUCCESS = false;
			
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.PURCHASE_ORDER_INSTRUCTION, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE PurchaseOrderInstruction SET ");
				if (bSetIDZero == true)
				{
					sb.Append("PurchaseSurcharge\t='999999', ");
					sb.Append("PurchaseDiscount\t='0.999', ");
					sb.Append("ReceptionAttention\t='To whom may concern', ");
					sb.Append("ShipAttention\t='To whom may concern', ");
					sb.Append("ShipTo\t='Your Organization Name', ");
					// The ship and bill addresses use char(13) line breaks like the other
					// placeholder addresses.
					sb.Append("ShipAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("BillAttention='To whom may concern', ");
					sb.Append("BillTo\t    ='Organization Name to Bill', ");
					sb.Append("BillAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("PurchaseRemark\t='Purchase Remark' ");
				}
				else
				{
					sb.Append("PurchaseSurcharge\t='0', ");
					sb.Append("PurchaseDiscount\t='0', ");
					sb.Append("ReceptionAttention\t='', ");
					sb.Append("ShipAttention\t='', ");
					sb.Append("ShipTo\t='', ");
					sb.Append("ShipAddress\t='', ");
					sb.Append("BillAttention='', ");
					sb.Append("BillTo\t    ='', ");
					sb.Append("BillAddress\t='', ");
					sb.Append("PurchaseRemark\t='' ");
				}
				sb.Append("WHERE PurchaseInstID=0");
			}
			else
			{
                MessageBox.Show("PurchaseInstID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			if (_EShare.查存在(_EE.Table.PURCHASE_ORDER, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE PurchaseOrder SET ");
				if (bSetIDZero == true)
				{
					sb.Append("PurchaseQuantity\t='99999999', ");
					sb.Append("PurchaseCost\t='999.99', ");
					sb.Append("PurchaseFee\t='9.99', ");
					sb.Append("PurchaseCharge='0.999', ");
					sb.Append("PurchaseNote\t='Purchase Note' ");
				}
				else
				{
					sb.Append("PurchaseQuantity\t='0', ");
					sb.Append("PurchaseCost\t='0', ");
					sb.Append("PurchaseFee\t='0', ");
					sb.Append("PurchaseCharge='0', ");
					sb.Append("PurchaseNote\t='' ");
				}
				sb.Append("WHERE PurchaseID=0");
			}
			else
			{
                MessageBox.Show("PurchaseID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
        }
        /// <summary>
        /// Fills or clears row 0 of MaterialBuyInstruction and MaterialBuy. The filled BuyDate is
        /// today's date, BuyDiscount gets a negative sample value, and the cleared form falls back
        /// to the fixed early date.
        /// </summary>
        public static void 更列印設定_零材料購買證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting MaterialBuy ID 0");
            _VNebula.SUCCESS = false;
			
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.MATERIAL_BUY_INSTRUCTION, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE MaterialBuyInstruction SET ");
				if (bSetIDZero == true)
				{
					sb.Append("BuyFrom\t='Your Supplier Name or Seller Name', ");
					sb.Append("BuyDate\t='" + DateTime.Today.ToString("yyy-MM-dd") + "', ");
					sb.Append("BuyNo\t='u0123456789', ");
					sb.Append("BuyTax\t='0.999', ");
					sb.Append("BuyGST\t='0.999', ");
					sb.Append("BuySurcharge\t='999999', ");
					sb.Append("BuyDiscount\t='-0.999', ");
					sb.Append("ReceptionAttention\t\t='To whom may concern', ");
					sb.Append("ReceptionOrganization\t='Your request addresser', ");
					sb.Append("ReceptionAddress\t    ='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("PaymentNo\t='9999-9999', ");
					sb.Append("BuyRemark\t='Buy Remark' ");
				}
				else
				{
					sb.Append("BuyFrom\t='', ");
					sb.Append("BuyDate\t='2000-1-1', ");
					sb.Append("BuyNo\t='', ");
					sb.Append("BuyTax\t='0', ");
					sb.Append("BuyGST\t='0', ");
					sb.Append("BuySurcharge\t='0', ");
					sb.Append("BuyDiscount\t='0', ");
					sb.Append("ReceptionAttention\t\t='', ");
					sb.Append("ReceptionOrganization\t='', ");
					sb.Append("ReceptionAddress\t    ='', ");
					sb.Append("PaymentNo\t='', ");
					sb.Append("BuyRemark\t='' ");
				}
				sb.Append("WHERE BuyInstID=0");
			}
			else
			{
                MessageBox.Show("BuyInstID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			// Checked separately, so MaterialBuy row 0 is still filled when the instruction row is
			// missing.
			if (_EShare.查存在(_EE.Table.MATERIAL_BUY, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE MaterialBuy SET ");
				if (bSetIDZero == true)
				{
					sb.Append("BuyQuantity\t='99999999', ");
					sb.Append("BuyCost\t='999.99', ");
					sb.Append("BuyFee\t='9.99', ");
					sb.Append("BuyCharge='0.999', ");
					sb.Append("BuyNote\t='Buy Note' ");
				}
				else
				{
					sb.Append("BuyQuantity\t='0', ");
					sb.Append("BuyCost\t='0', ");
					sb.Append("BuyFee\t='0', ");
					sb.Append("BuyCharge='0', ");
					sb.Append("BuyNote\t='' ");
				}
				sb.Append("WHERE BuyID=0");
			}
			else
			{
                MessageBox.Show("BuyID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
        }
        /// <summary>
        /// Fills or clears row 0 of Offer and UnitPrice, following 更列印設定_零材料報價證 for the sales side;
        /// OfferDate takes today's date in the filled form.
        /// </summary>
        public static void 更列印設定_零產品出價證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting Offer ID 0");
            _VNebula.SUCCESS = false;
			
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.OFFER, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE Offer SET ");
				if (bSetIDZero == true)
				{
					sb.Append("OfferDate\t='" + DateTime.Today.ToString("yyy-MM-dd") + "', ");
					sb.Append("OfferValid\t='999', ");
					sb.Append("OfferTax\t='0.999', ");
					sb.Append("OfferGST\t='0.999', ");
					sb.Append("OfferRemark\t='Offer Remark' ");
				}
				else
				{
					sb.Append("OfferDate\t='2000-1-1', ");
					sb.Append("OfferValid\t='0', ");
					sb.Append("OfferTax\t='0', ");
					sb.Append("OfferGST\t='0', ");
					sb.Append("OfferRemark\t='' ");
				}
				sb.Append("WHERE OfferID=0");
			}
			else
			{
                MessageBox.Show("OfferID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			// UnitPrice row 0 is checked independently of Offer row 0.
			if (_EShare.查存在(_EE.Table.UNIT_PRICE, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE UnitPrice SET ");
				if (bSetIDZero == true)
				{
					sb.Append("Price\t='999.99', ");
					sb.Append("ProductFee\t='9.99', ");
					sb.Append("ProductCharge\t='0.999', ");
					sb.Append("ProductMOQ  ='99999999', ");
					sb.Append("ProductTolerance='0.999', ");
					sb.Append("DeliveryIn='999', ");
					sb.Append("PriceNote\t='Price Note' ");
				}
				else
				{
					sb.Append("Price\t='0', ");
					sb.Append("ProductFee\t='0', ");
					sb.Append("ProductCharge\t='0', ");
					sb.Append("ProductMOQ  ='0', ");
					sb.Append("ProductTolerance='0', ");
					sb.Append("DeliveryIn='0', ");
					sb.Append("PriceNote\t='' ");
				}
				sb.Append("WHERE PriceID=0");
			}
			else
			{
                MessageBox.Show("PriceID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
        }
        /// <summary>
        /// Fills or clears row 0 of CustomerOrderInstruction and CustomerOrder with placeholder or
        /// empty values, then sends whichever statements were built in one call.
        /// </summary>
        public static void 更列印設定_零客戶訂單證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting CustomerOrder ID 0");
            _VNebula.SUCCESS = false;
			
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.CUSTOMER_ORDER_INSTRUCTION, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE CustomerOrderInstruction SET ");
				if (bSetIDZero == true)
				{
					sb.Append("OrderSurcharge\t='999999', ");
					sb.Append("OrderDiscount\t='0.999', ");
					sb.Append("OrderAttention\t='To whom may concern', ");
					sb.Append("DeliveryAttention='To whom may concern', ");
					sb.Append("DeliveryTo\t='Your Organization Name', ");
					sb.Append("DeliveryAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("InvoiceAttention='To whom may concern', ");
					sb.Append("InvoiceTo\t    ='Organization Name to Invoice', ");
					sb.Append("InvoiceAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("OrderRemark\t='Order Remark' ");
				}
				else
				{
					sb.Append("OrderSurcharge\t='0', ");
					sb.Append("OrderDiscount\t='0', ");
					sb.Append("OrderAttention\t='', ");
					sb.Append("DeliveryAttention='', ");
					sb.Append("DeliveryTo\t='', ");
					sb.Append("DeliveryAddress\t='', ");
					sb.Append("InvoiceAttention='', ");
					sb.Append("InvoiceTo\t    ='', ");
					sb.Append("InvoiceAddress\t='', ");
					sb.Append("OrderRemark\t='' ");
				}
				sb.Append("WHERE OrderInstID=0");
			}
			else
			{
                MessageBox.Show("OrderInstID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			if (_EShare.查存在(_EE.Table.CUSTOMER_ORDER, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE CustomerOrder SET ");
				if (bSetIDZero == true)
				{
					sb.Append("OrderQuantity='99999999', ");
					sb.Append("OrderPrice\t='999.99', ");
					sb.Append("OrderFee\t='9.99', ");
					sb.Append("OrderCharge='0.999', ");
					sb.Append("OrderNote\t='Order Note' ");
				}
				else
				{
					sb.Append("OrderQuantity='0', ");
					sb.Append("OrderPrice\t='0', ");
					sb.Append("OrderFee\t='0', ");
					sb.Append("OrderCharge='0', ");
					sb.Append("OrderNote\t='' ");
				}
				sb.Append("WHERE OrderID=0");
			}
			else
			{
                MessageBox.Show("OrderID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
        }
        /// <summary>
        /// Fills or clears row 0 of DeliveryOrderInstruction and DeliveryOrder. The order row only
        /// has a quantity and a note to set.
        /// </summary>
        public static void 更列印設定_零產品交貨證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting DeliveryOrder ID 0");
            _VNebula.SUCCESS = false;
			
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.DELIVERY_ORDER_INSTRUCTION, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE DeliveryOrderInstruction SET ");
				if (bSetIDZero == true)
				{
					sb.Append("DeliveryAttention='To whom may concern', ");
					sb.Append("DeliveryTo\t='Your Organization Name', ");
					sb.Append("DeliveryAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("DeliveryRemark\t='Delivery Remark' ");
				}
				else
				{
					sb.Append("DeliveryAttention='', ");
					sb.Append("DeliveryTo\t='', ");
					sb.Append("DeliveryAddress\t='', ");
					sb.Append("DeliveryRemark\t='' ");
				}
				sb.Append("WHERE DeliveryInstID=0");
			}
			else
			{
                MessageBox.Show("DeliveryInstID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			if (_EShare.查存在(_EE.Table.DELIVERY_ORDER, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE DeliveryOrder SET ");
				if (bSetIDZero == true)
				{
					sb.Append("DeliveryQuantity\t='99999999', ");
					sb.Append("DeliveryNote\t='Delivery Note' ");
				}
				else
				{
					sb.Append("DeliveryQuantity\t='0', ");
					sb.Append("DeliveryNote\t='' ");
				}
				sb.Append("WHERE DeliveryID=0");
			}
			else
			{
                MessageBox.Show("DeliveryID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
        }
        /// <summary>
        /// Fills or clears row 0 of CustomerInvoiceInstruction and CustomerInvoice. The invoice row
        /// gets only a discount sum and a note.
        /// </summary>
        public static void 更列印設定_零客戶發票證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting CustomerInvoice ID 0");
            _VNebula.SUCCESS = false;
			
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.CUSTOMER_INVOICE_INSTRUCTION, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE CustomerInvoiceInstruction SET ");
				if (bSetIDZero == true)
				{
					sb.Append("InvoiceAttention='To whom may concern', ");
					sb.Append("InvoiceTo\t='Your Organization Name', ");
					sb.Append("InvoiceAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("InvoiceRemark\t='Invoice Remark' ");
				}
				else
				{
					sb.Append("InvoiceAttention='', ");
					sb.Append("InvoiceTo\t='', ");
					sb.Append("InvoiceAddress\t='', ");
					sb.Append("InvoiceRemark\t='' ");
				}
				sb.Append("WHERE InvoiceInstID=0");
			}
			else
			{
                MessageBox.Show("InvoiceInstID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			if (_EShare.查存在(_EE.Table.CUSTOMER_INVOICE, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE CustomerInvoice SET ");
				if (bSetIDZero == true)
				{
					sb.Append("InvoiceDiscountSum\t='999999999.99', ");
					sb.Append("InvoiceNote\t='Invoice Note' ");
				}
				else
				{
					sb.Append("InvoiceDiscountSum\t='0', ");
					sb.Append("InvoiceNote\t='' ");
				}
				sb.Append("WHERE InvoiceID=0");
			}
			else
			{
                MessageBox.Show("InvoiceID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
        }
        /// <summary>
        /// Fills or clears row 0 of ProductSaleInstruction and ProductSale. The filled instruction
        /// includes a negative sample discount and two addresses joined with char(13).
        /// </summary>
        public static void 更列印設定_零產品銷售證(bool bSetIDZero, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update PrintSetting ProductSale ID 0");
            _VNebula.SUCCESS = false;
			
			StringBuilder sb = new StringBuilder();
			if (_EShare.查存在(_EE.Table.PRODUCT_SALE_INSTRUCTION, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE ProductSaleInstruction SET ");
				if (bSetIDZero == true)
				{
					sb.Append("SaleNo\t='u0123456789', ");
					sb.Append("SaleTax\t='0.999', ");
					sb.Append("SaleGST\t='0.999', ");
					sb.Append("SaleSurcharge='999999', ");
					sb.Append("SaleDiscount\t='-0.999', ");
					sb.Append("SaleAttention='To whom may concern', ");
					sb.Append("SaleTo\t='Your request addresser', ");
					sb.Append("SaleAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("SendAttention='To whom may concern', ");
					sb.Append("SendTo\t='Your request addresser', ");
					sb.Append("SendAddress\t='Any number, Any Floor, Any Block,' + char(13) + 'Any Street, Any Area, Any City,' + char(13) + 'Any State, Any Country', ");
					sb.Append("CollectionNo\t='01234-56789', ");
					sb.Append("SaleRemark\t='Sale Remark' ");
				}
				else
				{
					sb.Append("SaleNo\t='', ");
					sb.Append("SaleTax\t='0', ");
					sb.Append("SaleGST\t='0', ");
					sb.Append("SaleSurcharge='0', ");
					sb.Append("SaleDiscount\t='0', ");
					sb.Append("SaleAttention='', ");
					sb.Append("SaleTo\t='', ");
					sb.Append("SaleAddress\t='', ");
					sb.Append("SendAttention='', ");
					sb.Append("SendTo\t='', ");
					sb.Append("SendAddress\t='', ");
					sb.Append("CollectionNo\t='', ");
					sb.Append("SaleRemark\t='' ");
				}
				sb.Append("WHERE SaleInstID=0");
			}
			else
			{
                MessageBox.Show("SaleInstID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			if (_EShare.查存在(_EE.Table.PRODUCT_SALE, 0, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				sb.Append("UPDATE ProductSale SET ");
				if (bSetIDZero == true)
				{
					sb.Append("SaleQuantity\t='99999999', ");
					sb.Append("SalePrice\t='999.99', ");
					sb.Append("SaleFee\t='9.99', ");
					sb.Append("SaleCharge='0.999', ");
					sb.Append("SaleNote\t='Sale Note' ");
				}
				else
				{
					sb.Append("SaleQuantity\t='0', ");
					sb.Append("SalePrice\t='0', ");
					sb.Append("SaleFee\t='0', ");
					sb.Append("SaleCharge='0', ");
					sb.Append("SaleNote\t='' ");
				}
				sb.Append("WHERE SaleID=0");
			}
			else
			{
                MessageBox.Show("SaleID 0 NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}

			_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
        }
		#endregion

        #region ========== 「銀行戶口」子程序 ==========
        /// <summary>
        /// Adds a bank account when _EShare.取證 finds no account with the same name, number, company
        /// and organization. The new AccountID from 取下證 is left in _EVar.piAccountID. That field
        /// stays -1 when the input is rejected and holds the existing ID when a duplicate is found.
        /// </summary>
        public static void 增戶口(int iAccountTypeID, int iCompanyID, int iCurrencyID, int iReportID, int iDocumentID, int ORGANIZATION_ID, string sAccountCode, string sAccountName, string sAccountNo, 
			string sRepay, string tRepayNote, string tAccountNote, bool bChequeBook, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Add Account");
            _EVar.piAccountID = -1;

            _VNebula.SUCCESS = false;

            // Requires a positive company, a currency ID of 0 or more and a non-blank account
            // number; the account name may be blank. The other text arguments must be non-null
            // because .Replace is called on them.
            if (iCompanyID > 0 && iCurrencyID >= 0 && string.IsNullOrWhiteSpace(sAccountNo) == false)
            {
                _EVar.piAccountID = _EShare.取證(_EE.Table.ACCOUNT, sAccountName, sAccountNo, iCompanyID, ORGANIZATION_ID, 0, 0, new DateTime());
                if (_EVar.piAccountID < 0)
                {
                    _EVar.piAccountID = _EShare.取下證(_EE.Table.ACCOUNT);

                    StringBuilder sb = new StringBuilder();
                    // DisconAccount is not part of the INSERT and is set only by 改戶口.
                    sb.Append("INSERT INTO Account (AccountID, AccountTypeID, CompanyID, CurrencyID, ReportID, DocumentID, OrganizationID, AccountCode, AccountName, AccountNo, Repay, RepayNote, AccountNote, ChequeBook) VALUES ");
                    sb.Append("('" + _EVar.piAccountID.ToString() + "', ");
                    sb.Append("'" + iAccountTypeID.ToString() + "', ");
                    sb.Append("'" + iCompanyID.ToString() + "', ");
                    sb.Append("'" + iCurrencyID.ToString() + "', ");
                    sb.Append("'" + iReportID.ToString() + "', ");
                    sb.Append("'" + iDocumentID.ToString() + "', ");
                    sb.Append("'" + ORGANIZATION_ID.ToString() + "', ");
					sb.Append(_VNebula.SQL_N + sAccountCode.Replace("'", "''").Trim() + "', ");
                    sb.Append(_VNebula.SQL_N + sAccountName.Replace("'", "''").Trim() + "', ");
                    sb.Append(_VNebula.SQL_N + sAccountNo.Replace("'", "''").Trim() + "', ");
                    sb.Append(_VNebula.SQL_N + sRepay.Replace("'", "''").Trim() + "', ");
                    sb.Append(_VNebula.SQL_N + tRepayNote.Replace("'", "''").Trim() + "', ");
                    sb.Append(_VNebula.SQL_N + tAccountNote.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + _NConvert.翻是否為一零(bChequeBook) + "')");
					
					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(_ESys.譯整段句子("Account") + " '" + sAccountName + " (" + sAccountNo + ")' existed.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(_ESys.譯整段句子("Account Name") + " and " + _ESys.譯整段句子("Account No") + " MUST NOT Blank.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Updates every column of an existing account, including DisconAccount. Two 查存在 calls
        /// guard the write. The first confirms the ID exists. The second, given the new name,
        /// number, company and organization, must report no match, or the change is refused as a
        /// duplicate.
        /// </summary>
        public static void 改戶口(int iAccountID, int iAccountTypeID, int iCompanyID, int iCurrencyID, int iReportID, int iDocumentID, int ORGANIZATION_ID, string sAccountCode, string sAccountName, string sAccountNo,
            string sRepay, string tRepayNote, string tAccountNote, bool bChequeBook, bool bDisconAccount, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Correct Account");
            _VNebula.SUCCESS = false;

            // Same input rule as 增戶口, plus a positive account ID.
            if (iAccountID > 0 && iCompanyID > 0 && iCurrencyID >= 0 && string.IsNullOrWhiteSpace(sAccountNo) == false)
            {
                if (_EShare.查存在(_EE.Table.ACCOUNT, iAccountID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
                {
                    if (_EShare.查存在(_EE.Table.ACCOUNT, iAccountID, sAccountName, sAccountNo, iCompanyID, ORGANIZATION_ID, 0, 0, new DateTime(), _EE.Exist.LEAD_ID) == false)
                    {
						StringBuilder sb = new StringBuilder();
						
                        sb.Append("UPDATE Account SET ");
						sb.Append("AccountTypeID='" + iAccountTypeID.ToString() + "', ");
						sb.Append("CompanyID='" + iCompanyID.ToString() + "', ");
						sb.Append("CurrencyID='" + iCurrencyID.ToString() + "', ");
						sb.Append("ReportID='" + iReportID.ToString() + "', ");
						sb.Append("DocumentID='" + iDocumentID.ToString() + "', ");
						sb.Append("OrganizationID='" + ORGANIZATION_ID.ToString() + "', ");
						sb.Append("AccountCode=" + _VNebula.SQL_N + sAccountCode.Replace("'", "''").Trim() + "', ");
						sb.Append("AccountName= " + _VNebula.SQL_N + sAccountName.Replace("'", "''").Trim() + "', ");
						sb.Append("AccountNo= " + _VNebula.SQL_N + sAccountNo.Replace("'", "''").Trim() + "', ");
						sb.Append("Repay=" + _VNebula.SQL_N + sRepay.Replace("'", "''").Trim() + "', ");
						sb.Append("RepayNote= " + _VNebula.SQL_N + tRepayNote.Replace("'", "''").Trim() + "', ");
						sb.Append("AccountNote= " + _VNebula.SQL_N + tAccountNote.Replace("'", "''").Trim() + "', ");
						sb.Append("ChequeBook='" + _NConvert.翻是否為一零(bChequeBook) + "', ");
						sb.Append("DisconAccount='" + _NConvert.翻是否為一零(bDisconAccount) + "' ");
                        sb.Append("WHERE AccountID=" + iAccountID.ToString());
						
						_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(_ESys.譯整段句子("Account") + " '" + sAccountName + " (" + sAccountNo + ")' existed.", _EVar.sPopTitle
						    , MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("AccountID NOT exist.", _EVar.sPopTitle
                        , MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(_ESys.譯整段句子("Account Name") + " and " + _ESys.譯整段句子("Account No") + " MUST NOT Blank.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Deletes an account only when 查已使用, asked about every table through _EE.Table.ALL,
        /// reports it unused; otherwise a message refuses the delete. Only ID 0 is rejected before
        /// that check.
        /// </summary>
        public static void 刪戶口(int iAccountID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Delete Account");
            _VNebula.SUCCESS = false;

            if (iAccountID != 0)
            {
                if (_EShare.查已使用(_EE.Table.ACCOUNT, iAccountID, 0, 0, _EE.Table.ALL) == false)
                {
					_EVar.selQuery = "DELETE FROM Account WHERE AccountID=" + iAccountID.ToString();
					_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(_ESys.譯整段句子("Account") + " is used in other table. " 
						+ _ESys.譯整段句子("Delete") + " is not allowed.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("AccountID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Loads one account into the shared _EVar fields after resetting them to 0, empty strings
        /// and false. DisconAccount is not among the columns read. DATA_READ turns true only when
        /// the row was read.
        /// </summary>
        public static void 讀戶口(int iAccountID)
        {
            // piCompanyID is also written by 讀負責, so the last read routine called decides its
            // value.
            _EVar.piCompanyID = 0;
            _EVar.piCurrencyID = 0;
            _EVar.piReportID = 0;
            _EVar.piDocumentID = 0;
            _EVar.piAccountTypeID = 0;
            _EVar.psAccountCode = "";
            _EVar.psAccountName = "";
            _EVar.psAccountNo = "";
            _EVar.psRepay = "";
            _EVar.ptRepayNote = "";
            _EVar.ptAccountNote = "";
            _EVar.pbChequeBook = false;

            _VNebula.DATA_READ = false;

            _EVar.selQuery = "SELECT CompanyID, CurrencyID, ReportID, DocumentID, AccountTypeID, AccountCode, AccountName, AccountNo, " +
                "Repay, RepayNote, AccountNote, ChequeBook " +
                "FROM Account WHERE AccountID= " + iAccountID.ToString();
            DataRow dRow = _NebulaClass.NSQL.讀數據行(_EVar.selQuery, _ESys.譯句子("Read Account"));
            if (_VNebula.SUCCESS)
            {
                _EVar.piCompanyID = Convert.ToInt32(dRow["CompanyID"]);
                _EVar.piCurrencyID = Convert.ToInt32(dRow["CurrencyID"]);
                _EVar.piReportID = Convert.ToInt32(dRow["ReportID"]);
                _EVar.piDocumentID = Convert.ToInt32(dRow["DocumentID"]);
                _EVar.piAccountTypeID = Convert.ToInt32(dRow["AccountTypeID"]);
                _EVar.psAccountCode = Convert.ToString(dRow["AccountCode"]);
                _EVar.psAccountName = Convert.ToString(dRow["AccountName"]);
                _EVar.psAccountNo = Convert.ToString(dRow["AccountNo"]);
                _EVar.psRepay = Convert.ToString(dRow["Repay"]);
                _EVar.ptRepayNote = Convert.ToString(dRow["RepayNote"]);
                _EVar.ptAccountNote = Convert.ToString(dRow["AccountNote"]);
                _EVar.pbChequeBook = Convert.ToBoolean(dRow["ChequeBook"]);

                _VNebula.DATA_READ = true;
            }
        }
		#endregion

        #region ========== 「負責」 子程序 ==========
        /// <summary>
        /// Adds an Incharge link between a person and a company, department and title. The four IDs
        /// together are the duplicate key looked up through 取證, and department and title may be 0.
        /// The new or existing ID is left in _EVar.piInchargeID, or -1 when rejected.
        /// </summary>
        public static void 增負責(int iPersonID, int iCompanyID, int iDepartmentID, int iTitleID, string tInchargeNote, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Add Incharge");
            _EVar.piInchargeID = -1;  // 清零

            _VNebula.SUCCESS = false;

            if (iPersonID > 0 && iCompanyID > 0)
            {
                _EVar.piInchargeID = _EShare.取證(_EE.Table.INCHARGE, "", "", iPersonID, iCompanyID, iDepartmentID, iTitleID, new DateTime());

                if (_EVar.piInchargeID < 0)
                {
                    StringBuilder sb = new StringBuilder();

                    _EVar.piInchargeID = _EShare.取下證(_EE.Table.INCHARGE);

                    sb.Append("INSERT INTO Incharge (InchargeID, PersonID, CompanyID, DepartmentID, TitleID, InchargeNote) VALUES ");
                    sb.Append("('" + _EVar.piInchargeID.ToString() + "', ");
                    sb.Append("'" + iPersonID.ToString() + "', ");
                    sb.Append("'" + iCompanyID.ToString() + "', ");
                    sb.Append("'" + iDepartmentID.ToString() + "', ");
                    sb.Append("'" + iTitleID.ToString() + "', ");
                    // The note is the last value, so the closing parenthesis follows its closing
                    // quote.
                    sb.Append(_VNebula.SQL_N + tInchargeNote.Replace("'", "''").Trim() + "')");
					
					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(_ESys.譯整段句子("Incharge") + " '" + iPersonID.ToString() + " / " + iCompanyID.ToString()
						 + " / " + iDepartmentID.ToString() + " / " + iTitleID.ToString() + "' existed.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PersonID and CompanyID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Rewrites all fields of an existing Incharge row. It first checks that the ID exists,
        /// then that no row already has the new person, company, department and title combination
        /// according to the second 查存在 call.
        /// </summary>
        public static void 改負責(int iInchargeID, int iPersonID, int iCompanyID, int iDepartmentID, int iTitleID, string tInchargeNote, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Correct Incharge");
            _VNebula.SUCCESS = false;

            if (iInchargeID >0 && iPersonID > 0 && iCompanyID > 0)
            {
                if (_EShare.查存在(_EE.Table.INCHARGE, iInchargeID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
                {
                    if (_EShare.查存在(_EE.Table.INCHARGE, iInchargeID, "", "", iPersonID, iCompanyID, iDepartmentID, iTitleID, new DateTime(), _EE.Exist.LEAD_ID) == false)
                    {
                        StringBuilder sb = new StringBuilder();

                        sb.Append("UPDATE Incharge SET ");
                        sb.Append("PersonID='" + iPersonID.ToString() + "', ");
                        sb.Append("CompanyID='" + iCompanyID.ToString() + "', ");
                        sb.Append("DepartmentID='" + iDepartmentID.ToString() + "', ");
                        sb.Append("TitleID='" + iTitleID.ToString() + "', ");
                        sb.Append("InchargeNote= " + _VNebula.SQL_N + tInchargeNote.Replace("'", "''").Trim() + "' ");
                        sb.Append("WHERE InchargeID=" + iInchargeID.ToString());
						
						_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(_ESys.譯整段句子("Incharge") + " existed.", _EVar.sPopTitle
						    , MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("InchargeID NOT exist.", _EVar.sPopTitle
                        , MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("PersonID and CompanyID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Deletes one Incharge row; only ID 0 is rejected.
        /// </summary>
        public static void 刪負責(int iInchargeID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Delete Incharge");
            _VNebula.SUCCESS = false;

            if (iInchargeID != 0)
            {
				_EVar.selQuery = "DELETE FROM Incharge WHERE InchargeID=" + iInchargeID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("InchargeID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Returns distinct name and e-mail pairs of the people in charge at one company, skipping
        /// person 0 and empty e-mail addresses. bDisconPerson picks the DisconPerson value to
        /// match, true selecting 1 and false selecting 0, so one call never returns both groups.
        /// </summary>
        public static DataSet 選負責人電郵(int iCompanyID, bool bDisconPerson, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            int iDisconPerson =0;
			if (bDisconPerson == true)
			{
				iDisconPerson = 1;
			}
			else 
			{
				iDisconPerson = 0;
			}
			
			_EVar.selQuery ="SELECT DISTINCT FullName, Email FROM vPerson_Communication "
				+ "WHERE PersonID >0 AND Email<>'' AND CompanyID=" + iCompanyID.ToString()
				+ " AND DisconPerson =" + iDisconPerson.ToString();
            // The two zeros are passed unchanged to 選數據集, as in every dataset query of this class.
            return _NebulaClass.NSQL.選數據集(_EVar.selQuery, _ESys.譯句子("Select In Charge Email"), 0, 0);
        }
		#endregion
		
				
        #region ========== 「取負責詳情」子程序 ==========
        /// <summary>
        /// Loads one Incharge row into _EVar.piPersonID, piCompanyID, piDepartmentID, piTitleID and
        /// ptInchargeNote, after resetting them to 0 and empty. piPersonID and piCompanyID are also
        /// written by the user-level and account routines, so this read replaces their values.
        /// </summary>
        public static void 讀負責(int InchargeID)
        {
            _EVar.piPersonID = 0;
            _EVar.piCompanyID = 0;
            _EVar.piDepartmentID = 0;
            _EVar.piTitleID = 0;
            _EVar.ptInchargeNote = "";

            _VNebula.DATA_READ = false;

            _EVar.selQuery = "SELECT PersonID, CompanyID, DepartmentID, TitleID, InchargeNote " +
                "FROM Incharge WHERE InchargeID= " + InchargeID.ToString();
            DataRow dRow = _NebulaClass.NSQL.讀數據行(_EVar.selQuery, _ESys.譯句子("Read In Charge"));
            if (_VNebula.SUCCESS)
            {
                _EVar.piPersonID = Convert.ToInt32(dRow["PersonID"]);
                _EVar.piCompanyID = Convert.ToInt32(dRow["CompanyID"]);
                _EVar.piDepartmentID = Convert.ToInt32(dRow["DepartmentID"]);
                _EVar.piTitleID = Convert.ToInt32(dRow["TitleID"]);
                _EVar.ptInchargeNote = Convert.ToString(dRow["InchargeNote"]);

                _VNebula.DATA_READ = true;
            }
        }
		#endregion

        #region ========== 「職位」 子程序 ==========
        /// <summary>
        /// Adds a job position for an employee over a date range. A positive employee and title are
        /// required, and department may be 0. 查職位_有重疊, called with position ID 0, must find no
        /// overlapping period for the same employee, department and title, or the position is
        /// refused as existing. The new ID is left in _EVar.piPositionID, -1 when nothing is added.
        /// </summary>
        public static void 增職位(int EMPLOYEE_ID, int iDepartmentID, int iTitleID, DateTime yPositionWEFrom, DateTime yPositionWETill, string tJobDescription, bool bOldPosition
			, _ENum.POP ePopMessage = _ENum.POP.硬報)
		{
			_EVar.sPopTitle = _ESys.譯句子("Add JobPosition");
            _EVar.piPositionID = -1;  // 清零

			_VNebula.SUCCESS = false;

			if (EMPLOYEE_ID > 0 && iTitleID> 0)
			{
				if (查職位_有重疊(0, EMPLOYEE_ID, iDepartmentID, iTitleID, yPositionWEFrom, yPositionWETill) == false)
				{
					StringBuilder sb = new StringBuilder();

					// The ID is fetched only after the overlap check passed.
					_EVar.piPositionID = _EShare.取下證(_EE.Table.JOB_POSITION);
					
					sb.Append("INSERT INTO JobPosition (PositionID, EmployeeID, DepartmentID, TitleID, PositionWEFrom, PositionWETill, JobDescription, OldPosition) VALUES ");
					sb.Append("('" + _EVar.piPositionID.ToString() + "', ");
					sb.Append("'" + EMPLOYEE_ID.ToString() + "', ");
					sb.Append("'" + iDepartmentID.ToString() + "', ");
					sb.Append("'" + iTitleID.ToString() + "', ");
					// Only the date part is written; the time of day is dropped.
					sb.Append("'" + yPositionWEFrom.Date.ToString("yyy-MM-dd") + "', ");
					sb.Append("'" + yPositionWETill.Date.ToString("yyy-MM-dd") + "', ");
					sb.Append(_VNebula.SQL_N + tJobDescription.Replace("'", "''").Trim() + "', ");
					sb.Append("'" + _NConvert.翻是否為一零(bOldPosition) + "') ");

					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                }
				else
				{
					MessageBox.Show(_ESys.譯整段句子("Position") + " '" + EMPLOYEE_ID.ToString() + " / "
						+ iDepartmentID.ToString() + " / " + iTitleID.ToString() + "' existed.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
			}
			else
			{
				MessageBox.Show("EmployeeID and TitleID MUST NOT Zero.", _EVar.sPopTitle,
					MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
        }
		
        /// <summary>
        /// Updates department, title, dates, description and the old-position flag of an existing
        /// position; EmployeeID is not changed. The overlap check passes iPositionID so the row
        /// being edited is not compared with itself.
        /// </summary>
        public static void 改職位(int iPositionID, int EMPLOYEE_ID, int iDepartmentID, int iTitleID, DateTime yPositionWEFrom, DateTime yPositionWETill, string tJobDescription, bool bOldPosition
			, _ENum.POP ePopMessage = _ENum.POP.硬報)
		{
			_EVar.sPopTitle = _ESys.譯句子("Correct JobPosition");
			_VNebula.SUCCESS = false;

			if (iPositionID > 0 && EMPLOYEE_ID > 0 && iTitleID> 0)
			{
				if (_EShare.查存在(_EE.Table.JOB_POSITION, iPositionID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
				{
					if (查職位_有重疊(iPositionID, EMPLOYEE_ID, iDepartmentID, iTitleID, yPositionWEFrom, yPositionWETill) == false)
					{
						StringBuilder sb = new StringBuilder();

						sb.Append("UPDATE JobPosition SET ");
						sb.Append("DepartmentID='" + iDepartmentID.ToString() + "', ");
						sb.Append("TitleID='" + iTitleID.ToString() + "', ");
						sb.Append("PositionWEFrom='" + yPositionWEFrom.Date.ToString("yyy-MM-dd") + "', ");
						sb.Append("PositionWETill='" + yPositionWETill.Date.ToString("yyy-MM-dd") + "', ");
						sb.Append("JobDescription= " + _VNebula.SQL_N + tJobDescription.Replace("'", "''").Trim() + "', ");
						sb.Append("OldPosition='" + _NConvert.翻是否為一零(bOldPosition) + "' ");
						sb.Append("WHERE PositionID=" + iPositionID.ToString());
						
						_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
					}
					else 
					{
						MessageBox.Show(_ESys.譯整段句子("Job Position") + " existed.", _EVar.sPopTitle
							, MessageBoxButtons.OK, MessageBoxIcon.Error);
					}
				}
				else 
				{
					MessageBox.Show("PositionID NOT exist.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
					
				}
			}
			else
			{
				MessageBox.Show("EmployeeID and TitleID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}
		
		/// <summary>
		/// Ends an employee's positions at one date. Every JobPosition row of that employee whose
		/// start date is before yPositionWETill gets that date as its end and OldPosition set to 1.
		/// For example, with an end date of the 30th, positions starting on the 1st and the 15th
		/// are closed, and one starting on the 30th or later is left as it was. Rows that had ended
		/// earlier also get the new end date.
		/// </summary>
		public static void 改變員工職位_失效日(int EMPLOYEE_ID, DateTime yPositionWETill, _ENum.POP ePopMessage = _ENum.POP.硬報)
		{
			_EVar.sPopTitle = _ESys.譯句子("Correct JobPosition Effective Till");
			_VNebula.SUCCESS = false;

			if (EMPLOYEE_ID > 0)
			{
				// The EMPLOYEE_ID mode makes 查存在 test for any position of the employee rather than
				// one position ID.
				if (_EShare.查存在(_EE.Table.JOB_POSITION, 0, "", "", EMPLOYEE_ID, 0, 0, 0, new DateTime(), _EE.Exist.EMPLOYEE_ID))
				{
					StringBuilder sb = new StringBuilder();

					sb.Append("UPDATE JobPosition SET ");
					sb.Append("PositionWETill='" + yPositionWETill.Date.ToString("yyy-MM-dd") + "', ");
					sb.Append("OldPosition='1' ");
					sb.Append("WHERE EmployeeID=" + EMPLOYEE_ID.ToString() + " AND PositionWEFrom < '" 
						+ yPositionWETill.Date.ToString("yyy-MM-dd") + "' ");
						
					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
				}
				else 
				{
					MessageBox.Show("EmployeeID NOT exist.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
					
				}
			}
			else
			{
				MessageBox.Show("EmployeeID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}
		/// <summary>
		/// Deletes one JobPosition row by its ID; only 0 is rejected.
		/// </summary>
		public static void 刪職位(int iPositionID, int EMPLOYEE_ID, _ENum.POP ePopMessage = _ENum.POP.硬報)
		{
			_EVar.sPopTitle = _ESys.譯句子("Delete Position");
			_VNebula.SUCCESS = false;

			if (iPositionID != 0)
			{
				_EVar.selQuery = "DELETE FROM JobPosition WHERE PositionID=" + iPositionID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
			}
			else
			{
				MessageBox.Show("PositionID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}
		
        /// <summary>
        /// Returns whether another position of the same employee, department and title has a start
        /// or an end date inside the given range, both ends inclusive. The row with iPositionID is
        /// excluded so an edit does not clash with itself, and adders pass 0. For example, a range
        /// from the 10th to the 20th matches a stored position starting on the 15th or one ending
        /// on the 10th.
        /// </summary>
        public static bool 查職位_有重疊(int iPositionID, int EMPLOYEE_ID, int iDepartmentID, int iTitleID, DateTime yPositionWEFrom, DateTime yPositionWETill)
        {
            StringBuilder sb = new StringBuilder();

            // The text starts at the column list without SELECT, the same form as the other 查有無
            // calls here.
            sb.Append(" * FROM JobPosition WHERE PositionID<>" + iPositionID.ToString());
			sb.Append(" AND EmployeeID=" + EMPLOYEE_ID.ToString());
			sb.Append(" AND DepartmentID=" + iDepartmentID.ToString());
			sb.Append(" AND TitleID=" + iTitleID.ToString());
			sb.Append(" AND (PositionWEFrom BETWEEN '" + yPositionWEFrom.Date.ToString("yyy-MM-dd")
				+ "' AND '" + yPositionWETill.Date.ToString("yyy-MM-dd") + "' ");
			sb.Append(" OR PositionWETill BETWEEN '" + yPositionWEFrom.Date.ToString("yyy-MM-dd")
				+ "' AND '" + yPositionWETill.Date.ToString("yyy-MM-dd") + "') ");
			
            return _NebulaClass.NSQL.查有無(Convert.ToString(sb), _ESys.譯句子("Check Position duplicated"), true);
        }
		#endregion
		
        #region ========== 「材料報價」 子程序 ==========
        /// <summary>
        /// Creates a supplier quotation when its number is new for that supplier. The end of
        /// validity comes from the quote date: with iQuoteValid days it is the quote date plus
        /// iQuoteValid - 1 days, so a 30-day quote dated on the 1st runs to the 30th. With 0 days
        /// the fixed far-future date below is stored instead. The new ID, or the existing one on a
        /// duplicate, is left in _EVar.piQuoteID.
        /// </summary>
        public static void 新材料報價(int iSupplierID, int iPaymentID, int iShipID, int EMPLOYEE_ID, int ORGANIZATION_ID, string sQuoteNo, DateTime yQuoteDate, int iQuoteValid,
			decimal cQuoteTax, decimal cQuoteGST, string tQuoteRemark, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("New Quotation");
            _EVar.piQuoteID = -1;  // 清零
            _VNebula.EXIST = false;
            _VNebula.SUCCESS = false;

            if (iSupplierID > 0 && string.IsNullOrWhiteSpace(sQuoteNo) == false)
            {
                // The duplicate key is the quote number together with the supplier, so the same
                // number under another supplier counts as new.
                _EVar.piQuoteID = _EShare.取證(_EE.Table.QUOTATION, sQuoteNo, "", iSupplierID, 0, 0, 0, new DateTime());
                if (_EVar.piQuoteID < 0)
                {
                    _EVar.piQuoteID = _EShare.取下證(_EE.Table.QUOTATION);

                    StringBuilder sb = new StringBuilder();
                    sb.Append("INSERT INTO Quotation (QuoteID, SupplierID, PaymentID, ShipID, EmployeeID, OrganizationID, QuoteNo, QuoteDate, QuoteWETill, QuoteValid, QuoteTax, QuoteGST, QuoteRemark) VALUES ");
                    sb.Append("('" + _EVar.piQuoteID.ToString() + "', ");
                    sb.Append("'" + iSupplierID.ToString() + "', ");
                    sb.Append("'" + iPaymentID.ToString() + "', ");
                    sb.Append("'" + iShipID.ToString() + "', ");
                    sb.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    sb.Append("'" + ORGANIZATION_ID.ToString() + "', ");
					sb.Append(_VNebula.SQL_N + sQuoteNo.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + yQuoteDate.Date.ToString("yyy-MM-dd") + "', ");
					// 0 stores the fixed far-future date; a positive count includes the quote date
					// itself as the first day.
					if (iQuoteValid == 0)
					{
						sb.Append("'2078-12-31', ");
					}
					else 
					{
						sb.Append("'" + yQuoteDate.AddDays(iQuoteValid - 1).Date.ToString("yyy-MM-dd") + "', ");
					}
                    // The day count is stored as well, so the form can show it without recomputing
                    // it from the two dates.
                    sb.Append("'" + iQuoteValid.ToString() + "', ");
                    sb.Append("'" + cQuoteTax.ToString() + "', ");
                    sb.Append("'" + cQuoteGST.ToString() + "', ");
					sb.Append(_VNebula.SQL_N + tQuoteRemark.Replace("'", "''").Trim() + "') ");
                    _NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                }
                else
                {
                    // In 靜默 and 軟報 modes a duplicate sets EXIST and SUCCESS both true, so the
                    // caller proceeds as on success with the existing ID. 硬報 shows the message and
                    // leaves SUCCESS false.
                    if (ePopMessage == _ENum.POP.靜默 || ePopMessage == _ENum.POP.軟報)
                    {
						_VNebula.EXIST = true;
						_VNebula.SUCCESS = true;
                    }
                    else
                    {
                        MessageBox.Show(_ESys.譯整段句子("Quotation No") + " '" + sQuoteNo + "' existed.", _EVar.sPopTitle
						    , MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                MessageBox.Show(_ESys.譯整段句子("Quotation No") + " MUST NOT Blank.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Updates a quotation after checking that it exists and that its new number is not already
        /// used for the supplier. Row 0 gets a reduced update of payment, shipping and remark only.
        /// Other rows get the full update with QuoteWETill recomputed as in 新材料報價. QuoteTax and
        /// QuoteGST are written only while 查已使用 reports the quote unused, so the rates of a quote
        /// already in use stay as they are. SupplierID is not changed by either form.
        /// </summary>
        public static void 更材料報價(int iQuoteID, int iSupplierID, int iPaymentID, int iShipID, int EMPLOYEE_ID, string sQuoteNo, DateTime yQuoteDate, int iQuoteValid, 
			decimal cQuoteTax, decimal cQuoteGST, string tQuoteRemark, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update Quotation");
            _VNebula.SUCCESS = false;

            if (string.IsNullOrWhiteSpace(sQuoteNo) == false)
            {
                if (_EShare.查存在(_EE.Table.QUOTATION, iQuoteID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
                {
                    if (_EShare.查存在(_EE.Table.QUOTATION, iQuoteID, sQuoteNo, "", iSupplierID, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID) == false)
                    {
                        StringBuilder sb = new StringBuilder();

						// Row 0 is also written by 更列印設定_零材料報價證; here only its payment, ship and
						// remark can be changed.
						if (iQuoteID == 0)
                        {
							sb.Append("UPDATE Quotation SET ");
							sb.Append("PaymentID='" + iPaymentID.ToString() + "', ");
							sb.Append("ShipID='" + iShipID.ToString() + "', ");
							sb.Append("QuoteRemark= " + _VNebula.SQL_N + tQuoteRemark.Replace("'", "''").Trim() + "' ");
                            sb.Append("WHERE QuoteID=" + iQuoteID.ToString());
						}
						else
						{
							sb.Append("UPDATE Quotation SET ");
							sb.Append("PaymentID='" + iPaymentID.ToString() + "', ");
							sb.Append("ShipID='" + iShipID.ToString() + "', ");
							sb.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
							sb.Append("QuoteNo= " + _VNebula.SQL_N + sQuoteNo.Replace("'", "''").Trim() + "', ");
							sb.Append("QuoteDate='" + yQuoteDate.Date.ToString("yyy-MM-dd") + "', ");
							if (iQuoteValid == 0)
							{
								sb.Append("QuoteWETill='2078-12-31', ");
							}
							else 
							{
								sb.Append("QuoteWETill='" + yQuoteDate.AddDays(iQuoteValid - 1).Date.ToString("yyy-MM-dd") + "', ");
							}
							sb.Append("QuoteValid='" + iQuoteValid.ToString() + "', ");
							// When the tax clause is skipped the SET list still stays well formed,
							// because QuoteRemark always follows and each earlier item ends with
							// its own comma.
							if (iQuoteID == 0 || (iQuoteID > 0 && _EShare.查已使用(_EE.Table.QUOTATION, iQuoteID, 0, 0, _EE.Table.ALL) == false))
							{
								sb.Append("QuoteTax='" + cQuoteTax.ToString() + "', ");
								sb.Append("QuoteGST='" + cQuoteGST.ToString() + "', ");
							}
							sb.Append("QuoteRemark= " + _VNebula.SQL_N + tQuoteRemark.Replace("'", "''").Trim() + "' ");
							sb.Append("WHERE QuoteID=" + iQuoteID.ToString());
						}
						
						_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
					}
					else
					{
						MessageBox.Show(_ESys.譯整段句子("Quotation No") + " '" + sQuoteNo + "' existed.", _EVar.sPopTitle
							, MessageBoxButtons.OK, MessageBoxIcon.Error);
					}
				}
				else
				{
					MessageBox.Show("QuoteID NOT exist.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
			}
			else
			{
				MessageBox.Show(_ESys.譯整段句子("Quotation No") + " MUST NOT Blank.", _EVar.sPopTitle
				, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
        }
        /// <summary>
        /// Deletes a quotation only when 查有內容 reports it has no content. A quotation that still has
        /// content is kept and a message is shown. Only ID 0 is rejected up front.
        /// </summary>
        public static void 除材料報價(int iQuoteID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle =_ESys.譯句子("Remove Quotation");
            _VNebula.SUCCESS = false;

            if (iQuoteID != 0)
            {
                if (_EShare.查有內容(_EE.Table.QUOTATION, iQuoteID) == false)
                {
					_EVar.selQuery = "DELETE FROM Quotation WHERE QuoteID=" + iQuoteID.ToString();
					_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(_ESys.譯整段句子("Quotation") + " has content. " + _ESys.譯整段句子("Remove") + " is not allowed.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("QuoteID MUST NOT Zero.", _EVar.sPopTitle 
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		#endregion
		
		#region ========== 「材料成本」 子程序 ==========
        /// <summary>
        /// Adds one unit-cost line to a quotation without checking for duplicates; 查材料成本_重複
        /// performs that check separately. The new CostID from 取下證 is left in _EVar.piCostID, or -1
        /// when the material ID is not positive.
        /// </summary>
        public static void 增材料成本(int iQuoteID, int iMaterialID, int iCurrencyID, decimal mCost, decimal mMaterialFee, 
			decimal cMaterialCharge, decimal dMaterialMOQ, decimal cMaterialTolerance, int iShipIn, string tCostNote, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Add Unit Cost");
            _EVar.piCostID = -1;  // 清零
            _VNebula.SUCCESS = false;

            if (iMaterialID > 0)
            {
                _EVar.piCostID = _EShare.取下證(_EE.Table.UNIT_COST);

                StringBuilder sb = new StringBuilder();
				sb.Append("INSERT INTO UnitCost (CostID, MaterialID, QuoteID, CurrencyID, Cost, MaterialFee, MaterialCharge, MaterialMOQ, MaterialTolerance, ShipIn, CostNote) VALUES ");
                sb.Append("('" + _EVar.piCostID.ToString() + "', ");
                sb.Append("'" + iMaterialID.ToString() + "', ");
                sb.Append("'" + iQuoteID.ToString() + "', ");
                sb.Append("'" + iCurrencyID.ToString() + "', ");
                // Decimals are written with decimal.ToString(), so the text uses the current
                // culture's number format.
                sb.Append("'" + mCost.ToString() + "', ");
                sb.Append("'" + mMaterialFee.ToString() + "', ");
                sb.Append("'" + cMaterialCharge.ToString() + "', ");
                sb.Append("'" + dMaterialMOQ.ToString() + "', ");
                sb.Append("'" + cMaterialTolerance.ToString() + "', ");
                sb.Append("'" + iShipIn.ToString() + "', ");
				sb.Append(_VNebula.SQL_N + tCostNote.Replace("'", "''").Trim() + "') ");

				_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("MaterialID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Rewrites the cost figures, ship-in days and note of one existing unit-cost line;
        /// material, quote and currency stay as stored.
        /// </summary>
        public static void 改材料成本(int iCostID, decimal mCost, decimal mMaterialFee, decimal cMaterialCharge, decimal dMaterialMOQ, decimal cMaterialTolerance, int iShipIn, string tCostNote, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Correct Unit Cost");
            _VNebula.SUCCESS = false;

            if (iCostID > 0)
            {
                if (_EShare.查存在(_EE.Table.UNIT_COST, iCostID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
                {
                    StringBuilder sb = new StringBuilder();

                    sb.Append("UPDATE UnitCost SET ");
                    sb.Append("Cost='" + mCost.ToString() + "', ");
                    sb.Append("MaterialFee='" + mMaterialFee.ToString() + "', ");
                    sb.Append("MaterialCharge='" + cMaterialCharge.ToString() + "', ");
                    sb.Append("MaterialMOQ='" + dMaterialMOQ.ToString() + "', ");
                    sb.Append("MaterialTolerance='" + cMaterialTolerance.ToString() + "', ");
                    sb.Append("ShipIn='" + iShipIn.ToString() + "', ");
                    sb.Append("CostNote= " + _VNebula.SQL_N + tCostNote.Replace("'", "''").Trim() + "' ");
                    sb.Append("WHERE CostID=" + iCostID.ToString());
					
					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
				}
				else
				{
					MessageBox.Show("CostID NOT exist.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
            }
            else
            {
                MessageBox.Show("CostID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Deletes one unit-cost line; only ID 0 is rejected.
        /// </summary>
        public static void 刪材料成本(int iCostID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Delete Unit Cost");
            _VNebula.SUCCESS = false;

            if (iCostID != 0)
            {
                _EVar.selQuery = "DELETE FROM UnitCost WHERE CostID=" + iCostID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("CostID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Copies the unit-cost lines of one quotation into another, converting amounts by
        /// mExchangeRate. Only lines whose material ID is above 0 and not discontinued are read
        /// from vQuotation_Cost. Each accepted line is added through 增材料成本, so each gets its own
        /// new CostID and its own write.
        /// </summary>
        public static void 入材料成本(int iFrQuoteID, int iToQuoteID, int iToSupplierID, int iToCurrencyID, int ORGANIZATION_ID, 
			DateTime yQuoteDate, DateTime yQuoteWETill, decimal mExchangeRate)
        {
            int iMaterialID = 0;
			
			_EVar.selQuery = "SELECT MaterialID, ItemID, OrganizationID, CurrencyID, Cost, MaterialFee, MaterialCharge, MaterialMOQ, MaterialTolerance, ShipIn, CostNote FROM vQuotation_Cost "
				+ "WHERE MaterialID >0 AND DisconMaterial =0 AND QuoteID=" + iFrQuoteID.ToString();
            DataTable dTable;
            dTable = _NebulaClass.NSQL.選數據表(_EVar.selQuery, _ESys.譯句子("Select Quote Cost"));
			
            try
            {
                foreach (DataRow dRow in dTable.Rows)
                {
                    // Rows of the caller's organization keep their MaterialID. Rows of another
                    // organization are mapped to this organization's material for the same ItemID
                    // through 取證_依證 and skipped when that returns 0 or less.
                    if (Convert.ToInt32(dRow["OrganizationID"]) == ORGANIZATION_ID)
                    {
                        // Cost and MaterialFee are multiplied by mExchangeRate, while charge, MOQ,
                        // tolerance and ship-in days are copied unchanged. For example, a cost of
                        // 10.00 and a fee of 2.00 at rate 7.8 become 78.00 and 15.60.
                        增材料成本(iToQuoteID, Convert.ToInt32(dRow["MaterialID"]), iToCurrencyID, Convert.ToDecimal(dRow["Cost"]) * mExchangeRate, Convert.ToDecimal(dRow["MaterialFee"]) * mExchangeRate, 
                            Convert.ToDecimal(dRow["MaterialCharge"]), Convert.ToDecimal(dRow["MaterialMOQ"]), Convert.ToDecimal(dRow["MaterialTolerance"]), 
                            Convert.ToInt32(dRow["ShipIn"]), Convert.ToString(dRow["CostNote"]));
                    }
                    else
                    {
                        iMaterialID = _EShare.取證_依證(_EE.Table.MATERIAL, Convert.ToInt32(dRow["ItemID"]), ORGANIZATION_ID, _EE.GetInteger.MATERIAL_ID);
                        if (iMaterialID > 0)
                        {
                            增材料成本(iToQuoteID, iMaterialID, iToCurrencyID, Convert.ToDecimal(dRow["Cost"]) * mExchangeRate, Convert.ToDecimal(dRow["MaterialFee"]) * mExchangeRate, 
                                Convert.ToDecimal(dRow["MaterialCharge"]), Convert.ToDecimal(dRow["MaterialMOQ"]), Convert.ToDecimal(dRow["MaterialTolerance"]), 
                                Convert.ToInt32(dRow["ShipIn"]), Convert.ToString(dRow["CostNote"]));
                        }
                    }
                }
            }
            catch (Exception e)
            {
                // Lines added before the failure remain, since each 增材料成本 call writes on its own.
                // The message shows the exception text under the import title.
                MessageBox.Show(e.Message, _ESys.譯句子("Import Unit Cost"));
            }
        }
		
		/// <summary>
		/// Returns the lowest and highest unit cost of a material in one currency across quotations
		/// valid on the given date, meaning they start on or before it and end on or after it. The
		/// result is formatted with Visual Basic Strings.Format and sFormat. With format "0.00",
		/// costs from 5 to 8 give "5.00 ~ 8.00", equal costs give one figure, and no valid
		/// quotation gives the text No Cost.
		/// </summary>
		public static string 取成本範圍(int iMaterialID, int iCurrencyID, string sFormat, DateTime yCostAsAt)
		{
			DataRow dRow;  // 記錄
			
			// 讀數據
			_EVar.selQuery = "SELECT min(Cost) AS LowCost, max(Cost) AS HighCost FROM vQuotation_Cost WHERE "
				+ "CurrencyID=" + iCurrencyID.ToString()
				+ " AND MaterialID=" + iMaterialID.ToString()
				+ " AND QuoteDate <= '" + yCostAsAt.Date.ToString("yyy-MM-dd")
				+ "' AND QuoteWETill >= '" + yCostAsAt.Date.ToString("yyy-MM-dd")
				+ "' ";
			dRow = _NebulaClass.NSQL.讀數據行(_EVar.selQuery, _ESys.譯句子("Get Unit Cost Range"));
			
			// MIN and MAX over no rows yield one row of NULLs, so DBNull, not an empty result,
			// marks the no-cost case.
			if (Convert.IsDBNull(dRow["LowCost"])) 
			{
				return "No Cost";
			}
			else
			{
				// HighCost is not checked for NULL separately, since MIN and MAX over the same
				// rows are both NULL or both set.
				if (Convert.ToDecimal(dRow["LowCost"]) < Convert.ToDecimal(dRow["HighCost"]))
				{
					return Microsoft.VisualBasic.Strings.Format(Convert.ToDecimal(dRow["LowCost"]), sFormat) + " ~ " + Microsoft.VisualBasic.Strings.Format(Convert.ToDecimal(dRow["HighCost"]), sFormat);
				}
				else
				{
					return Microsoft.VisualBasic.Strings.Format(Convert.ToDecimal(dRow["LowCost"]), sFormat);
				}
			}
		}
		/// <summary>
		/// Returns the MaterialMOQ from a supplier's quotation for the material that is valid on
		/// the given date. 1 is the value given to 取算數目 here, where the averaging queries give 0.
		/// </summary>
		public static decimal 取材料最少購買數(int iSupplierID, int iMaterialID, DateTime yQuoteAsAt)
		{
			_EVar.selQuery = "SELECT MaterialMOQ FROM vQuotation_Cost WHERE SupplierID=" + iSupplierID.ToString()
				+ " AND MaterialID=" + iMaterialID.ToString()
				+ " AND (QuoteDate <= '" + yQuoteAsAt.Date.ToString("yyy-MM-dd")
				+ "' AND QuoteWETill >= '" + yQuoteAsAt.Date.ToString("yyy-MM-dd")
				+ "') ";
			return _NebulaClass.NSQL.取算數目(_EVar.selQuery, _ESys.譯句子("Get Material MOQ"), 1);
		}

        /// <summary>
        /// Returns the CostID and MaterialID of a quotation's unit-cost lines, leaving out cost ID
        /// 0.
        /// </summary>
        public static DataSet 選材料成本(int iQuoteID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.selQuery = "SELECT DISTINCT CostID, MaterialID FROM UnitCost WHERE CostID >0 AND QuoteID=" + iQuoteID.ToString();
            return _NebulaClass.NSQL.選數據集(_EVar.selQuery, _ESys.譯句子("Select Unit Cost"), 0, 0);
        }

        /// <summary>
        /// Loads one quotation into the shared _EVar quote fields. Defaults are set first: today's
        /// date, the far-future end date, 0 validity and -1 for payment and ship IDs. These stay
        /// when no row is read, with DATA_READ false. The title is stored as plain text and passed
        /// through _ESys.譯句子 only for the read call.
        /// </summary>
        public static void 讀材料報價(int iQuoteID)
        {
            _EVar.sPopTitle = "Read Quotation";
            _EVar.piQuoteID = 0;
            _EVar.piSupplierID = 0;
            _EVar.pyQuoteDate = DateTime.Today;
            _EVar.pyQuoteWETill = new DateTime(2078, 12, 31);
            _EVar.piQuoteValid = 0;
            _EVar.piPaymentID = -1;
            _EVar.piShipID = -1;
            _EVar.pcQuoteTax = 0;
            _EVar.pcQuoteGST = 0;
            _EVar.ptQuoteRemark = "";

            _VNebula.DATA_READ = false;

            _EVar.selQuery = "SELECT QuoteID, SupplierID, QuoteDate, QuoteWETill, QuoteValid, PaymentID, ShipID, QuoteTax, QuoteGST, QuoteRemark " +
                "FROM Quotation WHERE QuoteID=" + iQuoteID.ToString();
            DataRow dRow = _NebulaClass.NSQL.讀數據行(_EVar.selQuery, _ESys.譯句子(_EVar.sPopTitle));
            if (_VNebula.SUCCESS)
            {
                _EVar.piQuoteID = Convert.ToInt32(dRow["QuoteID"]);
                _EVar.piSupplierID = Convert.ToInt32(dRow["SupplierID"]);
                _EVar.pyQuoteDate = Convert.ToDateTime(dRow["QuoteDate"]);
                _EVar.pyQuoteWETill = Convert.ToDateTime(dRow["QuoteWETill"]);
                _EVar.piQuoteValid = Convert.ToInt32(dRow["QuoteValid"]);
                _EVar.piPaymentID = Convert.ToInt32(dRow["PaymentID"]);
                _EVar.piShipID = Convert.ToInt32(dRow["ShipID"]);
                _EVar.pcQuoteTax = Convert.ToDecimal(dRow["QuoteTax"]);
                _EVar.pcQuoteGST = Convert.ToDecimal(dRow["QuoteGST"]);
                _EVar.ptQuoteRemark = Convert.ToString(dRow["QuoteRemark"]);

                _VNebula.DATA_READ = true;
            }
        }
		/// <summary>
		/// Finds the earliest and latest purchase-order dates among orders that use any unit-cost
		/// line of one quotation, following UnitCost to PurchaseOrder to PurchaseOrderInstruction.
		/// Before the query the minimum is set to the far-future date and the maximum to an early
		/// date, so with no orders the minimum stays later than the maximum and DATA_READ stays
		/// false.
		/// </summary>
		public static void 讀採購訂單日_依材料報價(int iQuoteID)
        {
			_EVar.pyMinPurchaseDate = new DateTime(2078, 12, 31);
			_EVar.pyMaxPurchaseDate = new DateTime(2000, 1, 1);
			_VNebula.DATA_READ = false;

			_EVar.selQuery = "SELECT min(PurchaseDate) AS MinPurchaseDate, max(PurchaseDate) AS MaxPurchaseDate FROM UnitCost " +
				"INNER JOIN PurchaseOrder ON UnitCost.CostID = PurchaseOrder.CostID " +
				"INNER JOIN PurchaseOrderInstruction ON PurchaseOrder.PurchaseInstID = PurchaseOrderInstruction.PurchaseInstID " +
				"WHERE QuoteID=" + iQuoteID.ToString();
			DataRow dRow = _NebulaClass.NSQL.讀數據行(_EVar.selQuery, _ESys.譯句子("Read Related Purchase Order Date Range"));
			// MIN and MAX over no purchase orders return one row of NULLs, so the DBNull test, not
			// SUCCESS alone, decides whether real dates were found.
			if (_VNebula.SUCCESS && Convert.IsDBNull(dRow["MinPurchaseDate"]) == false)
			{
				_EVar.pyMinPurchaseDate = Convert.ToDateTime(dRow["MinPurchaseDate"]);
				_EVar.pyMaxPurchaseDate = Convert.ToDateTime(dRow["MaxPurchaseDate"]);
				
				_VNebula.DATA_READ = true;
			}
        }

        /// <summary>
        /// Returns whether another unit-cost line of the same quotation and material has exactly
        /// the same cost, fee, charge, MOQ, tolerance and ship-in days. The note is not compared,
        /// and the row with iCostID is excluded so an edited line is not matched against itself.
        /// </summary>
        public static bool 查材料成本_重複(int iCostID, int iQuoteID, int iMaterialID, decimal mCost, decimal mMaterialFee, decimal cMaterialCharge, decimal dMaterialMOQ, decimal cMaterialTolerance, int iShipIn)
        {
            StringBuilder sb = new StringBuilder();

            sb.Append(" CostID FROM UnitCost WHERE CostID<>" + iCostID.ToString());
			sb.Append(" AND QuoteID=" + iQuoteID.ToString());
			sb.Append(" AND MaterialID=" + iMaterialID.ToString());
			// Unquoted decimals are formatted by decimal.ToString(), as in the insert, so they
			// compare against the stored numbers in the same text form.
			sb.Append(" AND Cost=" + mCost.ToString());
			sb.Append(" AND MaterialFee=" + mMaterialFee.ToString());
			sb.Append(" AND MaterialCharge=" + cMaterialCharge.ToString());
			sb.Append(" AND MaterialMOQ=" + dMaterialMOQ.ToString());
			sb.Append(" AND MaterialTolerance=" + cMaterialTolerance.ToString());
			sb.Append(" AND ShipIn=" + iShipIn.ToString());
			
            return _NebulaClass.NSQL.查有無(Convert.ToString(sb), "Verify Unit Cost Duplicated", true);
        }
        /// <summary>
        /// Returns whether any purchase order refers to a unit-cost line of the quotation, joining
        /// Quotation to UnitCost to PurchaseOrder; a quotation with lines but no orders returns
        /// false.
        /// </summary>
        public static bool 查材料報價_已使用(int iQuoteID)
        {
            StringBuilder sb = new StringBuilder();

            sb.Append(" * FROM Quotation ");
			sb.Append("INNER JOIN UnitCost ON Quotation.QuoteID = UnitCost.QuoteID ");
			sb.Append("INNER JOIN PurchaseOrder ON UnitCost.CostID = PurchaseOrder.CostID ");
			sb.Append("WHERE Quotation.QuoteID=" + iQuoteID.ToString());
			
            return _NebulaClass.NSQL.查有無(Convert.ToString(sb), "Verify Quotation is used by other.", true);
        }
		
        /// <summary>
        /// Returns the average unit cost of a material in one currency over quotations valid on the
        /// given date, joining Quotation to UnitCost. The 0 given to 取算數目 accompanies the case
        /// where no quotation matches and AVG yields NULL.
        /// </summary>
        public static decimal 算平均成本(int iMaterialID, int iCurrencyID, DateTime yCostAsAt)
		{
			_EVar.selQuery = "SELECT avg(Cost) FROM Quotation INNER JOIN UnitCost ON Quotation.QuoteID = UnitCost.QuoteID WHERE "
				+ "CurrencyID=" + Convert.ToString(iCurrencyID)
				+ " AND MaterialID=" + Convert.ToString(iMaterialID)
				+ " AND QuoteDate <= '" + yCostAsAt.Date.ToString("yyy-MM-dd")
				+ "' AND QuoteWETill >= '" + yCostAsAt.Date.ToString("yyy-MM-dd")
				+ "' ";
			return _NebulaClass.NSQL.取算數目(_EVar.selQuery, "Calculate average Unit Cost", 0);
		}
		#endregion

        #region ========== 「產品出價」 子程序 ==========
        /// <summary>
        /// Creates a customer offer with the same validity rule as 新材料報價: offer date plus
        /// iOfferValid - 1 days, or the far-future date for 0. The duplicate key is the offer
        /// number alone, passed with all IDs 0, so a number already used for any customer blocks a
        /// new offer. The ID used is left in _EVar.piOfferID.
        /// </summary>
        public static void 新產品出價(int iCustomerID, int iOfferPerID, int iPaymentID, int iShipID, int EMPLOYEE_ID, int ORGANIZATION_ID, 
			string sOfferNo, DateTime yOfferDate, int iOfferValid, string sOfferAttention, decimal cOfferTax, decimal cOfferGST, string tOfferRemark, 
			_ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("New Offer");
            _EVar.piOfferID = -1;  // 清零
            _VNebula.EXIST = false;
            _VNebula.SUCCESS = false;

            if (iCustomerID > 0 && string.IsNullOrWhiteSpace(sOfferNo) == false)
            {
                _EVar.piOfferID = _EShare.取證(_EE.Table.OFFER, sOfferNo, "", 0, 0, 0, 0, new DateTime());
                if (_EVar.piOfferID < 0)
                {
                    _EVar.piOfferID = _EShare.取下證(_EE.Table.OFFER);

                    StringBuilder sb = new StringBuilder();
					
                    sb.Append("INSERT INTO Offer (OfferID, CustomerID, OfferPerID, PaymentID, ShipID, EmployeeID, OrganizationID, OfferNo, OfferDate, OfferWETill, OfferValid, OfferAttention, OfferTax, OfferGST, OfferRemark) VALUES ");
                    sb.Append("('" + _EVar.piOfferID.ToString() + "', ");
                    sb.Append("'" + iCustomerID.ToString() + "', ");
                    sb.Append("'" + iOfferPerID.ToString() + "', ");
                    sb.Append("'" + iPaymentID.ToString() + "', ");
                    sb.Append("'" + iShipID.ToString() + "', ");
                    sb.Append("'" + EMPLOYEE_ID.ToString() + "', ");
                    sb.Append("'" + ORGANIZATION_ID.ToString() + "', ");
					sb.Append(_VNebula.SQL_N + sOfferNo.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + yOfferDate.Date.ToString("yyy-MM-dd") + "', ");
					if (iOfferValid == 0)
					{
						sb.Append("'2078-12-31', ");
					}
					else 
					{
						sb.Append("'" + yOfferDate.AddDays(iOfferValid - 1).Date.ToString("yyy-MM-dd") + "', ");
					}
                    sb.Append("'" + iOfferValid.ToString() + "', ");
					// The attention text is escaped and trimmed like the other text values; it has
					// no blank check.
					sb.Append(_VNebula.SQL_N + sOfferAttention.Replace("'", "''").Trim() + "', ");
                    sb.Append("'" + cOfferTax.ToString() + "', ");
                    sb.Append("'" + cOfferGST.ToString() + "', ");
					sb.Append(_VNebula.SQL_N + tOfferRemark.Replace("'", "''").Trim() + "') ");

					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                }
                else
                {
                    // As with quotations, 靜默 and 軟報 turn a duplicate into EXIST and SUCCESS both
                    // true, and 硬報 shows the message.
                    if (ePopMessage == _ENum.POP.靜默 || ePopMessage == _ENum.POP.軟報)
                    {
						_VNebula.EXIST = true;
						_VNebula.SUCCESS = true;
                    }
                    else
                    {
                        MessageBox.Show(_ESys.譯整段句子("Offer No") + " '" + sOfferNo + "' existed.", _EVar.sPopTitle
						    , MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                MessageBox.Show(_ESys.譯整段句子("Offer No") + " MUST NOT Blank.", _EVar.sPopTitle 
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Updates an offer after checking that it exists and that no other offer uses the new
        /// number. Row 0 gets only payment, ship and remark. Other rows get the full update,
        /// including OfferPerID and attention, with OfferWETill recomputed from date and validity.
        /// CustomerID is never changed here.
        /// </summary>
        public static void 更產品出價(int iOfferID, int iOfferPerID, int iPaymentID, int iShipID, int EMPLOYEE_ID, string sOfferNo, DateTime yOfferDate, int iOfferValid, string sOfferAttention, decimal cOfferTax, decimal cOfferGST, string tOfferRemark, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update Offer");
            _VNebula.SUCCESS = false;

			if (_EShare.查存在(_EE.Table.OFFER, iOfferID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
			{
				if (_EShare.查存在(_EE.Table.OFFER, iOfferID, sOfferNo, "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID) == false)
				{
					StringBuilder sb = new StringBuilder();

					// Row 0 is also written by 更列印設定_零產品出價證; here only its payment, ship and
					// remark change.
					if (iOfferID == 0)
					{
						sb.Append("UPDATE Offer SET ");
						sb.Append("PaymentID='" + iPaymentID.ToString() + "', ");
						sb.Append("ShipID='" + iShipID.ToString() + "', ");
						sb.Append("OfferRemark= " + _VNebula.SQL_N + tOfferRemark.Replace("'", "''").Trim() + "' ");
						sb.Append("WHERE OfferID=" + iOfferID.ToString());
					}
					else
					{
						sb.Append("UPDATE Offer SET ");
						sb.Append("PaymentID='" + iPaymentID.ToString() + "', ");
						sb.Append("ShipID='" + iShipID.ToString() + "', ");
						sb.Append("EmployeeID='" + EMPLOYEE_ID.ToString() + "', ");
						sb.Append("OfferPerID='" + iOfferPerID.ToString() + "', ");
						sb.Append("OfferNo= " + _VNebula.SQL_N + sOfferNo.Replace("'", "''").Trim() + "', ");
						sb.Append("OfferDate='" + yOfferDate.Date.ToString("yyy-MM-dd") + "', ");
						if (iOfferValid == 0)
						{
							sb.Append("OfferWETill='2078-12-31', ");
						}
						else 
						{
							sb.Append("OfferWETill='" + yOfferDate.AddDays(iOfferValid - 1).Date.ToString("yyy-MM-dd") + "', ");
						}
						sb.Append("OfferValid='" + iOfferValid.ToString() + "', ");
						sb.Append("OfferAttention= " + _VNebula.SQL_N + sOfferAttention.Replace("'", "''").Trim() + "', ");
						// OfferTax and OfferGST are rewritten only while 查已使用 reports the offer
						// unused, so the rates of an offer already in use stay as they are. The
						// SET list remains valid either way because OfferRemark follows.
						if (iOfferID == 0 || (iOfferID > 0 && _EShare.查已使用(_EE.Table.OFFER, iOfferID, 0, 0, _EE.Table.ALL) == false))
						{
							sb.Append("OfferTax='" + cOfferTax.ToString() + "', ");
							sb.Append("OfferGST='" + cOfferGST.ToString() + "', ");
						}
						sb.Append("OfferRemark= " + _VNebula.SQL_N + tOfferRemark.Replace("'", "''").Trim() + "' ");
						sb.Append("WHERE OfferID=" + iOfferID.ToString());
					}

					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
				}
				else
				{
					MessageBox.Show(_ESys.譯整段句子("Offer No") + " '" + sOfferNo + "' existed.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
			}
			else
			{
				MessageBox.Show("OfferID NOT exist.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
        }
        /// <summary>
        /// Changes only OfferAttention of a positive, existing offer ID.
        /// </summary>
        public static void 更產品出價_收件人(int iOfferID, string sOfferAttention, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Update Offer Attention");
            _VNebula.SUCCESS = false;

			if (iOfferID > 0)
			{
				if (_EShare.查存在(_EE.Table.OFFER, iOfferID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
				{
					StringBuilder sb = new StringBuilder();

					sb.Append("UPDATE Offer SET OfferAttention= " + _VNebula.SQL_N + sOfferAttention.Replace("'", "''").Trim() + "' ");
					sb.Append("WHERE OfferID=" + iOfferID.ToString());

					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
				}
				else
				{
					MessageBox.Show("OfferID NOT exist.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
			}
			else
			{
				MessageBox.Show("OfferID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
        }
        /// <summary>
        /// Deletes an offer only when 查有內容 reports it has no content; only ID 0 is rejected up
        /// front.
        /// </summary>
        public static void 除產品出價(int iOfferID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Remove Offer");
            _VNebula.SUCCESS = false;

            if (iOfferID != 0)
            {
                if (_EShare.查有內容(_EE.Table.OFFER, iOfferID) == false)
                {
					_EVar.selQuery = "DELETE FROM Offer WHERE OfferID=" + iOfferID.ToString();
					_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
                }
                else
                {
                    MessageBox.Show(_ESys.譯整段句子("Offer") + " has content. " + _ESys.譯整段句子("Remove") + " is not allowed.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("OfferID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		#endregion
		
        #region ========== 「產品價格」 子程序 ==========
        /// <summary>
        /// Adds one unit-price line to an offer without a duplicate check; 查產品價格_重複 performs that
        /// check separately. The new PriceID from 取下證 is left in _EVar.piPriceID, or -1 when the
        /// product ID is not positive.
        /// </summary>
        public static void 增產品價格(int iOfferID, int iProductID, int iCurrencyID, decimal mPrice, decimal mProductFee, decimal cProductCharge, decimal dProductMOQ, decimal cProductTolerance, int iDeliveryIn, string tPriceNote, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Add Unit Price");
            _EVar.piPriceID = -1;  // 清零
            _VNebula.SUCCESS = false;

            if (iProductID > 0)
            {
                _EVar.piPriceID = _EShare.取下證(_EE.Table.UNIT_PRICE);

                StringBuilder sb = new StringBuilder();
                sb.Append("INSERT INTO UnitPrice (PriceID, ProductID, OfferID, CurrencyID, Price, ProductFee, ProductCharge, ProductMOQ, ProductTolerance, DeliveryIn, PriceNote) VALUES ");
                sb.Append("('" + _EVar.piPriceID.ToString() + "', ");
                sb.Append("'" + iProductID.ToString() + "', ");
                sb.Append("'" + iOfferID.ToString() + "', ");
                sb.Append("'" + iCurrencyID.ToString() + "', ");
                sb.Append("'" + mPrice.ToString() + "', ");
                sb.Append("'" + mProductFee.ToString() + "', ");
                sb.Append("'" + cProductCharge.ToString() + "', ");
                sb.Append("'" + dProductMOQ.ToString() + "', ");
                sb.Append("'" + cProductTolerance.ToString() + "', ");
                sb.Append("'" + iDeliveryIn.ToString() + "', ");
				sb.Append(_VNebula.SQL_N + tPriceNote.Replace("'", "''").Trim() + "') ");

				_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("ProductID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Rewrites the price figures, delivery days and note of one existing unit-price line;
        /// product, offer and currency stay as stored.
        /// </summary>
        public static void 改產品價格(int iPriceID, decimal mPrice, decimal mProductFee, decimal cProductCharge, decimal dProductMOQ, decimal cProductTolerance, int iDeliveryIn, string tPriceNote, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Correct Unit Price");
            _VNebula.SUCCESS = false;

            if (iPriceID > 0)
            {
                if (_EShare.查存在(_EE.Table.UNIT_PRICE, iPriceID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
                {
                    StringBuilder sb = new StringBuilder();

                    sb.Append("UPDATE UnitPrice SET ");
                    sb.Append("Price='" + mPrice.ToString() + "', ");
                    sb.Append("ProductFee='" + mProductFee.ToString() + "', ");
                    sb.Append("ProductCharge='" + cProductCharge.ToString() + "', ");
                    sb.Append("ProductMOQ='" + dProductMOQ.ToString() + "', ");
                    sb.Append("ProductTolerance='" + cProductTolerance.ToString() + "', ");
                    sb.Append("DeliveryIn='" + iDeliveryIn.ToString() + "', ");
                    sb.Append("PriceNote= " + _VNebula.SQL_N + tPriceNote.Replace("'", "''").Trim() + "' ");
                    sb.Append("WHERE PriceID=" + iPriceID.ToString());
					
					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
				}
				else
				{
					MessageBox.Show("PriceID NOT exist.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
            }
            else
            {
                MessageBox.Show("PriceID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Deletes one unit-price line; only ID 0 is rejected.
        /// </summary>
        public static void 刪產品價格(int iPriceID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Delete Unit Price");
            _VNebula.SUCCESS = false;

            if (iPriceID != 0)
            {
                _EVar.selQuery = "DELETE FROM UnitPrice WHERE PriceID=" + iPriceID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("PriceID MUST NOT Zero.", _EVar.sPopTitle 
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Copies the price lines of one offer into another, like 入材料成本 on the sales side. Only
        /// active products (ProductID above 0, DisconProduct 0) are read. Price and ProductFee are
        /// multiplied by mExchangeRate. Lines of another organization are mapped to this
        /// organization's product for the same ItemID and skipped when none is found.
        /// </summary>
        public static void 入產品價格(int iFrOfferID, int iToOfferID, int iToCustomerID, int iToCurrencyID, int ORGANIZATION_ID, 
			DateTime yOfferDate, DateTime yOfferWETill, decimal mExchangeRate)
        {
            // Cleared once before the loop; each 增產品價格 call clears it again, so afterwards it
            // holds what the last added line left.
            _VNebula.SUCCESS = false;
            int iProductID = 0;
			
			_EVar.selQuery = "SELECT "
				+ " ProductID, ItemID, OrganizationID, CurrencyID, Price, ProductFee, ProductCharge, DeliveryIn, ProductMOQ, ProductTolerance, PriceNote "
				+ "FROM vOffer_Price WHERE ProductID >0 AND DisconProduct =0 AND OfferID=" + iFrOfferID.ToString();
            DataTable dTable;
            dTable = _NebulaClass.NSQL.選數據表(_EVar.selQuery, _ESys.譯句子("Import Unit Price"));
			
            try
            {
                foreach (DataRow dRow in dTable.Rows)
                {
                    if (Convert.ToInt32(dRow["OrganizationID"]) == ORGANIZATION_ID)
                    {
                        // With rate 1 the amounts are copied as they are; charge, MOQ, tolerance
                        // and delivery days are never converted.
                        增產品價格(iToOfferID, Convert.ToInt32(dRow["ProductID"]), iToCurrencyID, Convert.ToDecimal(dRow["Price"]) * mExchangeRate, Convert.ToDecimal(dRow["ProductFee"]) * mExchangeRate, 
                            Convert.ToDecimal(dRow["ProductCharge"]), Convert.ToDecimal(dRow["ProductMOQ"]), Convert.ToDecimal(dRow["ProductTolerance"]), 
                            Convert.ToInt32(dRow["DeliveryIn"]), Convert.ToString(dRow["PriceNote"]));
                    }
                    else
                    {
                        iProductID = _EShare.取證_依證(_EE.Table.PRODUCT, Convert.ToInt32(dRow["ItemID"]), ORGANIZATION_ID, _EE.GetInteger.PRODUCT_ID);
                        if (iProductID > 0)
                        {
                            增產品價格(iToOfferID, iProductID, iToCurrencyID, Convert.ToDecimal(dRow["Price"])  * mExchangeRate, Convert.ToDecimal(dRow["ProductFee"]) * mExchangeRate, 
                                Convert.ToDecimal(dRow["ProductCharge"]), Convert.ToDecimal(dRow["ProductMOQ"]), 
                                Convert.ToDecimal(dRow["ProductTolerance"]), Convert.ToInt32(dRow["DeliveryIn"]), Convert.ToString(dRow["PriceNote"]));
                        }
                    }
                }
            }
            catch (Exception e)
            {
                // Lines added before the exception stay in the target offer.
                MessageBox.Show(e.Message, _ESys.譯句子("Import Unit Price"));
            }
        }
		
		/// <summary>
		/// Returns the lowest and highest unit price of a product in one currency and organization
		/// across offers valid on the given date, formatted as in 取成本範圍. Prices from 12 to 15 with
		/// "0.00" give "12.00 ~ 15.00", and no valid offer gives the text No price. When the query
		/// itself fails, null is returned and DATA_READ is not touched.
		/// </summary>
		public static string 取價格範圍(int iProductID, int iCurrencyID, int ORGANIZATION_ID, string sFormat, DateTime yOfferAsAt)
		{
			_EVar.selQuery = "SELECT min(Price) AS LowPrice, max(Price) AS HighPrice FROM vOffer_Price WHERE "
				+ "CurrencyID=" + iCurrencyID.ToString()
				+ " AND ProductID=" + iProductID.ToString()
				+ " AND OrganizationID=" + ORGANIZATION_ID.ToString()
				+ " AND OfferDate <= '" + yOfferAsAt.Date.ToString("yyy-MM-dd")
				+ "' AND OfferWETill >= '" + yOfferAsAt.Date.ToString("yyy-MM-dd")
				+ "' ";
			DataRow dRow = _NebulaClass.NSQL.讀數據行(_EVar.selQuery, _ESys.譯句子("Get Unit Price range"));
			if (_VNebula.SUCCESS == true)
            {
				// DATA_READ is set true here but never cleared at the start, so a failed call
				// leaves whatever value an earlier routine set.
				_VNebula.DATA_READ = true;
				if (Convert.IsDBNull(dRow["LowPrice"])) 
				{
					return "No price";
				}
				else
				{
					if (Convert.ToDecimal(dRow["LowPrice"]) < Convert.ToDecimal(dRow["HighPrice"]))
					{
						return Microsoft.VisualBasic.Strings.Format(Convert.ToDecimal(dRow["LowPrice"]), sFormat) + " ~ " + Microsoft.VisualBasic.Strings.Format(Convert.ToDecimal(dRow["HighPrice"]), sFormat);
					}
					else
					{
						return Microsoft.VisualBasic.Strings.Format(Convert.ToDecimal(dRow["LowPrice"]), sFormat);
					}
				}
			}
			return null;
		}
		/// <summary>
		/// Returns the ProductMOQ from a customer's offer for the product that is valid on the
		/// given date, with 1 given to 取算數目 as in the material version.
		/// </summary>
		public static decimal 取產品最少售賣數(int iCustomerID, int iProductID, DateTime yPriceAsAt)
		{
			_EVar.selQuery = "SELECT ProductMOQ FROM vOffer_Price WHERE CustomerID=" + iCustomerID.ToString()
				+ " AND ProductID=" + iProductID.ToString()
				+ " AND (OfferDate <= '" + yPriceAsAt.Date.ToString("yyy-MM-dd")
				+ "' AND OfferWETill >= '" + yPriceAsAt.Date.ToString("yyy-MM-dd")
				+ "') ";
			return _NebulaClass.NSQL.取算數目(_EVar.selQuery, _ESys.譯句子("Get Product MOQ"), 1);
		}

        /// <summary>
        /// Returns the PriceID and ProductID of an offer's unit-price lines, leaving out price ID
        /// 0.
        /// </summary>
        public static DataSet 選產品價格(int iOfferID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
			_EVar.selQuery = "SELECT DISTINCT PriceID, ProductID FROM UnitPrice WHERE PriceID >0 AND OfferID=" + iOfferID.ToString();
            return _NebulaClass.NSQL.選數據集(_EVar.selQuery, _ESys.譯句子("Select Unit Price"), 0, 0);
        }
        /// <summary>
        /// Loads one offer into the shared _EVar offer fields after resetting them to today's date,
        /// the far-future end date, -1 payment and ship IDs and zeros or empty strings. DATA_READ
        /// turns true only on success.
        /// </summary>
        public static void 讀產品出價(int iOfferID)
        {
            _EVar.piCustomerID = 0;
            _EVar.piOfferPerID = 0;
            _EVar.psOfferNo = "";
            _EVar.pyOfferDate = DateTime.Today;
            _EVar.pyOfferWETill = new DateTime(2078, 12, 31);
            _EVar.piOfferValid = 0;
            _EVar.psOfferAttention = "";
            _EVar.piPaymentID = -1;
            _EVar.piShipID = -1;
            _EVar.pcOfferTax = 0;
            _EVar.pcOfferGST = 0;
            _EVar.ptOfferRemark = "";

            _VNebula.DATA_READ = false;

            _EVar.selQuery = "SELECT CustomerID, OfferPerID, OfferNo, OfferDate, OfferWETill, OfferValid, OfferAttention, PaymentID, ShipID, OfferTax, OfferGST, OfferRemark " +
                "FROM Offer WHERE OfferID=" + iOfferID.ToString();
            DataRow dRow = _NebulaClass.NSQL.讀數據行(_EVar.selQuery, _ESys.譯句子("Read Offer"));
            if (_VNebula.SUCCESS)
            {
                _EVar.piCustomerID = Convert.ToInt32(dRow["CustomerID"]);
                _EVar.piOfferPerID = Convert.ToInt32(dRow["OfferPerID"]);
                _EVar.psOfferNo = Convert.ToString(dRow["OfferNo"]);
                _EVar.pyOfferDate = Convert.ToDateTime(dRow["OfferDate"]);
                _EVar.pyOfferWETill = Convert.ToDateTime(dRow["OfferWETill"]);
                _EVar.piOfferValid = Convert.ToInt32(dRow["OfferValid"]);
                _EVar.psOfferAttention = Convert.ToString(dRow["OfferAttention"]);
                _EVar.piPaymentID = Convert.ToInt32(dRow["PaymentID"]);
                _EVar.piShipID = Convert.ToInt32(dRow["ShipID"]);
                _EVar.pcOfferTax = Convert.ToDecimal(dRow["OfferTax"]);
                _EVar.pcOfferGST = Convert.ToDecimal(dRow["OfferGST"]);
                _EVar.ptOfferRemark = Convert.ToString(dRow["OfferRemark"]);

                _VNebula.DATA_READ = true;
            }
        }
		
        /// <summary>
        /// Finds the earliest and latest customer-order dates among orders that use any price line
        /// of one offer, following UnitPrice to CustomerOrder to CustomerOrderInstruction. Unlike
        /// the purchase version, DATA_READ becomes true whenever the query succeeds, even with no
        /// orders. In that case the minimum stays at the far-future date and the maximum at the
        /// early date.
        /// </summary>
        public static void 讀客戶訂單日_依產品出價(int iOfferID)
        {
			_EVar.pyMinOrderDate = new DateTime(2078, 12, 31);
			_EVar.pyMaxOrderDate = new DateTime(2000, 1, 1);
			_VNebula.DATA_READ = false;

			_EVar.selQuery = "SELECT min(OrderDate) AS MinOrderDate , max(OrderDate) AS MaxOrderDate FROM UnitPrice " +
				"INNER JOIN CustomerOrder ON UnitPrice.PriceID = CustomerOrder.PriceID " +
				"INNER JOIN CustomerOrderInstruction ON CustomerOrder.OrderInstID = CustomerOrderInstruction.OrderInstID " +
				"WHERE OfferID=" + iOfferID.ToString();
			DataRow dRow = _NebulaClass.NSQL.讀數據行(_EVar.selQuery, _ESys.譯句子("Read Related Order Order Date Range"));
			if (_VNebula.SUCCESS)
			{
				// MIN and MAX over no orders give NULLs, so the defaults are kept in that case.
				if (Convert.IsDBNull(dRow["MinOrderDate"]) == false)
				{
					_EVar.pyMinOrderDate = Convert.ToDateTime(dRow["MinOrderDate"]);
					_EVar.pyMaxOrderDate = Convert.ToDateTime(dRow["MaxOrderDate"]);
				}
				_VNebula.DATA_READ = true;
			}
        }
		
        /// <summary>
        /// Returns the average unit price of a product in one currency and organization over offers
        /// valid on the given date, read from vOffer_Price, with 0 given to 取算數目.
        /// </summary>
        public static decimal 算平均價格(int iProductID, int iCurrencyID, int ORGANIZATION_ID, DateTime yPriceAsAt)
		{
			_EVar.selQuery = "SELECT avg(Price) FROM vOffer_Price WHERE "
				+ "CurrencyID=" + Convert.ToString(iCurrencyID)
				+ " AND ProductID=" + Convert.ToString(iProductID)
				+ " AND OrganizationID=" + ORGANIZATION_ID.ToString()
				+ " AND OfferDate <= '" + yPriceAsAt.Date.ToString("yyy-MM-dd")
				+ "' AND OfferWETill >= '" + yPriceAsAt.Date.ToString("yyy-MM-dd")
				+ "' ";
			return _NebulaClass.NSQL.取算數目(_EVar.selQuery, _ESys.譯句子("Calculate average Unit Price"), 0);
		}

        /// <summary>
        /// Returns whether another price line of the same offer and product has exactly the same
        /// price, fee, charge, MOQ, tolerance and delivery days. The note is not compared, and the
        /// row with iPriceID is excluded.
        /// </summary>
        public static bool 查產品價格_重複(int iPriceID, int iOfferID, int iProductID, decimal mPrice, decimal mProductFee, decimal cProductCharge, decimal dProductMOQ, decimal cProductTolerance, int iDeliveryIn)
        {
            StringBuilder sb = new StringBuilder();

            sb.Append(" PriceID FROM UnitPrice WHERE PriceID<>" + iPriceID.ToString());
			sb.Append(" AND OfferID=" + iOfferID.ToString());
			sb.Append(" AND ProductID=" + iProductID.ToString());
			sb.Append(" AND Price=" + mPrice.ToString());
			sb.Append(" AND ProductFee=" + mProductFee.ToString());
			sb.Append(" AND ProductCharge=" + cProductCharge.ToString());
			sb.Append(" AND ProductMOQ=" + dProductMOQ.ToString());
			sb.Append(" AND ProductTolerance=" + cProductTolerance.ToString());
			sb.Append(" AND DeliveryIn=" + iDeliveryIn.ToString());
			
            return _NebulaClass.NSQL.查有無(Convert.ToString(sb), _ESys.譯句子("Verify Unit Price Duplicated"), true);
        }
		#endregion
		
        #region ========== 「產品成分(BOM)」 子程序 ==========
        /// <summary>
        /// Adds one material with its volume to a product's bill of material. Product and material
        /// together are the duplicate key. The new or existing ProductContentID is left in
        /// _EVar.piProductContentID, or -1 when rejected.
        /// </summary>
        public static void 增產品成分(int iProductID, int iMaterialID, decimal dMaterialVolume, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Add Product BOM");
            _EVar.piProductContentID = -1;  // 清零
            _VNebula.EXIST = false;
            _VNebula.SUCCESS = false;

            // Volume must be strictly positive; 0 or a negative amount is refused along with
            // non-positive IDs.
            if (iProductID > 0 && iMaterialID > 0 && dMaterialVolume >0.0000m)
            {
                _EVar.piProductContentID = _EShare.取證(_EE.Table.PRODUCT_CONTENT, "", "", iProductID, iMaterialID, 0, 0, new DateTime());

                if (_EVar.piProductContentID < 0)
                {
                    _EVar.piProductContentID = _EShare.取下證(_EE.Table.PRODUCT_CONTENT);

                    StringBuilder sb = new StringBuilder();
                    sb.Append("INSERT INTO ProductContent (ProductContentID, ProductID, MaterialID, MaterialVolume) VALUES ");
                    sb.Append("('" + _EVar.piProductContentID.ToString() + "', ");
                    sb.Append("'" + iProductID.ToString() + "', ");
                    sb.Append("'" + iMaterialID.ToString() + "', ");
                    sb.Append("'" + dMaterialVolume.ToString() + "')");
					
					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                }
                else
                {
                    // A duplicate in 靜默 or 軟報 mode sets EXIST only and SUCCESS stays false, unlike
                    // 新材料報價 and 增產品網頁, which also set SUCCESS.
                    if (ePopMessage == _ENum.POP.靜默 || ePopMessage == _ENum.POP.軟報)
                    {
						_VNebula.EXIST = true;
                    }
                    else
                    {
                        MessageBox.Show(_ESys.譯整段句子("Bill Of Material") + " existed.", _EVar.sPopTitle
						    , MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                MessageBox.Show(_ESys.譯整段句子("Material Volume") + " MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Changes the product, material and volume of an existing bill-of-material line after
        /// checking that the ID exists and that the new product and material pair is not already
        /// present according to the second 查存在 call.
        /// </summary>
        public static void 改產品成分(int iProductContentID, int iProductID, int iMaterialID, decimal dMaterialVolume, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Correct Product BOM");
            _VNebula.SUCCESS = false;

            if (iProductContentID > 0 && iProductID > 0 && iMaterialID > 0 && dMaterialVolume > 0.0000m)
            {
                if (_EShare.查存在(_EE.Table.PRODUCT_CONTENT, iProductContentID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
                {
                    if (_EShare.查存在(_EE.Table.PRODUCT_CONTENT, iProductContentID, "", "", iProductID, iMaterialID, 0, 0, new DateTime(), _EE.Exist.LEAD_ID) == false)
                    {
                        StringBuilder sb = new StringBuilder();

                        sb.Append("UPDATE ProductContent SET ");
                        sb.Append("ProductID='" + iProductID.ToString() + "', ");
                        sb.Append("MaterialID='" + iMaterialID.ToString() + "', ");
                        sb.Append("MaterialVolume='" + dMaterialVolume.ToString() + "' ");
                        sb.Append("WHERE ProductContentID=" + iProductContentID.ToString());
						
						_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                    }
                    else
                    {
                        MessageBox.Show(_ESys.譯整段句子("Bill Of Material") + " existed.", _EVar.sPopTitle
						    , MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                else
                {
                    MessageBox.Show("ProductContentID NOT exist.", _EVar.sPopTitle
                        , MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show(_ESys.譯整段句子("Material Volume") + " MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Deletes one bill-of-material line; only ID 0 is rejected.
        /// </summary>
        public static void 刪產品成分(int iProductContentID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Delete Product BOM");
            _VNebula.SUCCESS = false;

            if (iProductContentID!= 0)
            {
				_EVar.selQuery = "DELETE FROM ProductContent WHERE ProductContentID=" + iProductContentID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("ProductContentID MUST NOT Zero.", _EVar.sPopTitle 
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Deletes the whole bill of material of one product in one statement.
        /// </summary>
        public static void 刪去產品成分(int iProductID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Remove Product BOM");
            _VNebula.SUCCESS = false;

            if (iProductID != 0)
            {
				_EVar.selQuery = "DELETE FROM ProductContent WHERE ProductID=" + iProductID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("ProductID MUST NOT Zero.", _EVar.sPopTitle 
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Removes one material from the bill of material of every product that uses it.
        /// </summary>
        public static void 刪去材料成分(int iMaterialID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Remove Product BOM");
            _VNebula.SUCCESS = false;

            if (iMaterialID != 0)
            {
				_EVar.selQuery = "DELETE FROM ProductContent WHERE MaterialID=" + iMaterialID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("MaterialID MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Returns MaterialID, MaterialVolume and YieldLoss of a product's bill of material.
        /// YieldLoss is not written by the add or change routines in this class.
        /// </summary>
        public static DataSet 選產品成分(int iProductID)
        {
			_EVar.selQuery = "SELECT MaterialID, MaterialVolume, YieldLoss FROM ProductContent WHERE ProductID =" + iProductID.ToString();
            return _NebulaClass.NSQL.選數據集(_EVar.selQuery, _ESys.譯句子("Select Product BOM"), 0, 0);
        }
		
        /// <summary>
        /// Returns the sum of SubTotalCost for a product, currency and organization from
        /// vProductContent_MaterialCost, with 0 given to 取算數目. The column is named
        /// AverageProductCost although it is a SUM of per-material subtotals.
        /// </summary>
        public static decimal 算今日產品成本(int iProductID, int iCurrencyID, int ORGANIZATION_ID)
		{
			_EVar.selQuery = "SELECT sum(SubTotalCost) AS AverageProductCost FROM vProductContent_MaterialCost WHERE "
				+ "ProductID=" + Convert.ToString(iProductID)
				+ " AND CurrencyID=" + Convert.ToString(iCurrencyID)
				+ " AND OrganizationID=" + Convert.ToString(ORGANIZATION_ID);
			return _NebulaClass.NSQL.取算數目(_EVar.selQuery, _ESys.譯句子("Calculate today Product Cost"), 0);
		}
		#endregion
		
		#region ========== 「產品價目表網頁」 子程序 ==========
        /// <summary>
        /// Adds a web-page entry for a product when 取證 finds none for it, so each product has at
        /// most one entry through this route. The ID is left in _EVar.piProductPageID, or -1 when
        /// the product ID is not positive. In 靜默 and 軟報 modes an existing entry sets EXIST and
        /// SUCCESS both true.
        /// </summary>
        public static void 增產品網頁(int iProductID, bool bShowProduct, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Add Product Page");
            _EVar.piProductPageID = -1;  // 清零
            _VNebula.EXIST = false;
            _VNebula.SUCCESS = false;

            if (iProductID > 0)
            {
                _EVar.piProductPageID = _EShare.取證(_EE.Table.PRODUCT_PAGE, "", "", iProductID, 0, 0, 0, new DateTime());

                if (_EVar.piProductPageID < 0)
                {
                    _EVar.piProductPageID = _EShare.取下證(_EE.Table.PRODUCT_PAGE);

                    StringBuilder sb = new StringBuilder();
                    sb.Append("INSERT INTO ProductPage (ProductPageID, ProductID, ShowProduct) VALUES ");
                    sb.Append("('" + _EVar.piProductPageID.ToString() + "', ");
                    sb.Append("'" + iProductID.ToString() + "', ");
                    sb.Append("'" + _NConvert.翻是否為一零(bShowProduct) + "')");
					
					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
                }
                else
                {
                    if (ePopMessage == _ENum.POP.靜默 || ePopMessage == _ENum.POP.軟報)
                    {
						_VNebula.EXIST = true;
						_VNebula.SUCCESS = true;
                    }
                    else
                    {
                        MessageBox.Show(_ESys.譯整段句子("Product Page") + " existed.", _EVar.sPopTitle
						    , MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
            }
            else
            {
                MessageBox.Show(_ESys.譯整段句子("Product") + " MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Adds web-page entries for every active product of an offer by calling 增產品網頁 once per
        /// product with the same ShowProduct value.
        /// </summary>
        public static void 增加產品網頁(int iOfferID, bool bShowProduct, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Add Product Page by Offer");

			// Tables[0] of the dataset is used directly. All active products of the offer are
			// included whatever their ShowProduct value, because the filter argument defaults to
			// 不論.
			DataTable dTable = 選產品網頁_依產品出價(iOfferID).Tables[0];
			if (dTable.Rows.Count > 0)
			{
				foreach (DataRow dRow in dTable.Rows)
				{
					// Silent mode makes an existing page set EXIST instead of showing one message
					// box per product.
					增產品網頁(Convert.ToInt32(dRow["ProductID"]), bShowProduct, _ENum.POP.靜默); // 嚴禁使用 ePopMessage
				}
			}
        }
		
        /// <summary>
        /// Changes only ShowProduct of a positive, existing product-page ID.
        /// </summary>
        public static void 改產品網頁(int iProductPageID, bool bShowProduct, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Correct Product Page");
            _VNebula.SUCCESS = false;

            if (iProductPageID > 0)
            {
                if (_EShare.查存在(_EE.Table.PRODUCT_PAGE, iProductPageID, "", "", 0, 0, 0, 0, new DateTime(), _EE.Exist.LEAD_ID))
                {
                    StringBuilder sb = new StringBuilder();

                    sb.Append("UPDATE ProductPage SET ");
                    sb.Append("ShowProduct='" + _NConvert.翻是否為一零(bShowProduct) + "' ");
                    sb.Append("WHERE ProductPageID=" + iProductPageID.ToString());
					
					_NebulaClass.NSQL.寫(Convert.ToString(sb), _EVar.sPopTitle);
				}
				else
				{
					MessageBox.Show("ProductPageID NOT exist.", _EVar.sPopTitle
						, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
            }
            else
            {
                MessageBox.Show(_ESys.譯整段句子("Product Page") + " MUST NOT Zero.", _EVar.sPopTitle
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Deletes one product-page entry; only ID 0 is rejected.
        /// </summary>
        public static void 刪產品網頁(int iProductPageID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Delete Product Page");
            _VNebula.SUCCESS = false;

            if (iProductPageID != 0)
            {
				_EVar.selQuery = "DELETE FROM ProductPage WHERE ProductPageID=" + iProductPageID.ToString();
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
            }
            else
            {
                MessageBox.Show("ProductPageID MUST NOT Zero.", _EVar.sPopTitle 
					, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
		
        /// <summary>
        /// Deletes the web-page entries of every product listed for an offer in one DELETE, by
        /// gathering their product IDs into an IN list.
        /// </summary>
        public static void 刪去產品網頁(int iOfferID, _ENum.POP ePopMessage = _ENum.POP.硬報)
        {
            _EVar.sPopTitle = _ESys.譯句子("Remove Product Page by Offer");

			DataTable dTable;
			string sProductID = "";
			
			dTable = 選產品網頁_依產品出價(iOfferID).Tables[0];
			if (dTable.Rows.Count > 0)
			{
				foreach (DataRow dRow in dTable.Rows)
				{
					// The first ID starts the list and later ones are joined with a comma:
					// products 4, 9 and 12 give "4, 9, 12" and the statement deletes WHERE
					// ProductID IN (4, 9, 12).
					if (string.IsNullOrWhiteSpace(sProductID))
					{
						sProductID = Convert.ToString(dRow["ProductID"]);
					}
					else
					{
						sProductID = sProductID + ", " + Convert.ToString(dRow["ProductID"]);
					}
				}
				
				// SUCCESS is cleared only when there is something to delete; for an offer with no
				// products the method returns without touching it.
				_VNebula.SUCCESS = false;
				_EVar.selQuery = "DELETE FROM ProductPage WHERE ProductID IN (" + sProductID + ")";
				_NebulaClass.NSQL.寫(_EVar.selQuery, _EVar.sPopTitle);
			}
        }
		
        /// <summary>
        /// Returns the vProductPage rows of an offer's active products. eShowProduct adds a
        /// ShowProduct filter: 是 selects rows with 1, 否 rows with 0, and 不論 or any other value adds
        /// no filter.
        /// </summary>
        public static DataSet 選產品網頁_依產品出價(int iOfferID, _ENum.BOOLEAN eShowProduct = _ENum.BOOLEAN.不論)
        {
            string sAnd = null;
            switch (eShowProduct)
            {
                case _ENum.BOOLEAN.是:
                    sAnd = " AND ShowProduct =1 ";
                    break;
                case _ENum.BOOLEAN.否:
                    sAnd = " AND ShowProduct =0 ";
                    break;
                default:
                    sAnd = "";
					break;
            }

			// sAnd is appended last, so an empty string leaves the query ending at the OfferID
			// condition.
			_EVar.selQuery = "SELECT * FROM vProductPage WHERE ProductID >0 AND DisconProduct =0 AND OfferID =" + iOfferID.ToString() + sAnd;
            return _NebulaClass.NSQL.選數據集(_EVar.selQuery, _ESys.譯句子("Select Product By Offer"), 0, 0);
		}
		#endregion
    }
}
