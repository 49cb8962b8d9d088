/*
 * Holds the application's process-wide settings as static fields that any code can read or
 * overwrite. They cover database login and engine details, folders, display formats and decimal
 * counts, colours, feature and rights flags, lookup tables, and web-site and task switches. Some
 * fields start from the values written here; the rest stay null, false or zero until other code
 * sets them. 讀設資料庫登入 turns a chosen engine into the matching type, folder paths and SQL text
 * fragments. It reads INSTANCE_NAME, DIRECTORY_BIN and DATABASE_NAME, so those need their values
 * before it is called.
 */
using System;
using System.Data;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using System.IO;

namespace CalvaFen
{
    public static class NVar
    {
        // INSTANCE_NAME should have "\" as prefix, use "" if default instance (no instance)
        public static string SERVER_NAME;
        public static string DATABASE;
        public static string USER_ID;
        public static string PASSWORD;
        public static string COMPUTER_NAME;
        public static string CONNECTION_STRING;
        /// <summary>
        /// 讀設資料庫登入 strips the backslashes from this value to build the SQL Server folder, so a
        /// value "\X" gives "MSSQL13.X". An empty value selects the MSSQLSERVER folder.
        /// </summary>
        public static string INSTANCE_NAME = "\\MELVATO_BS2";
        /// <summary>
        /// SQL_TOP, SQL_LIMIT and SQL_N start in their SQLite forms and keep them until 讀設資料庫登入
        /// runs. Their padding spaces let them be pasted straight between other query text.
        /// </summary>
        public static string SQL_TOP = ""; // SQL Server and LocalDB clause
        public static string SQL_LIMIT = " LIMIT 1 "; // SQLite clause
        /// <summary>
        /// The fragment already contains the opening quote of a string literal, so text appended
        /// after it must supply the closing quote itself.
        /// </summary>
        public static string SQL_N = " '"; // SQL Server and LocalDB clause "N'"; SQLite "'"
        public static bool NO_DATA_YET = false;
        /// <summary>
        /// 讀設資料庫登入 does not store its engine argument here.
        /// </summary>
        public static NEnum.DB_ENGINE ENUM_ACTIVE;
        public static NEnum.DB_ENGINE ENUM_DUPLICATE_TO;
        /// <summary>
        /// This holds the enum's default until 讀設資料庫登入 receives a listed engine. The method's
        /// second switch reads it back.
        /// </summary>
        public static NEnum.DB_TYPE ENUM_DATABASE_TYPE;
        /// <summary>
        /// Set from ENUM_DATABASE_TYPE inside 讀設資料庫登入, so this is null until that method has
        /// matched a type.
        /// </summary>
        public static string DATABASE_TYPE;
        public static string SQL_SERVER_VERSION = "2012";
        public static string SQL_SERVER_FOLDER_NAME = "MSSQL11";
        public static string DATABASE_ALIAS;
        public static string DATABASE_NAME;
        /// <summary>
        /// Built as DATABASE_TYPE, a space, then DATABASE_NAME. For example, "SQLite" and "Shop"
        /// give "SQLite Shop", and a null DATABASE_NAME leaves a trailing space.
        /// </summary>
        public static string DATABASE_ENGINE_NAME;
        public static bool IS_WINFORM = true;
        public static bool DEMO = true;
        public static bool SHOW_TOOL_TIP;
        public static bool REPORT_READY = false;
        public static string ERROR_MESSAGE;
        public static bool SUCCESS;
        public static bool DATA_READ;
        public static bool DATA_WRITE;
        public static bool EXIST;
        public static bool FILE_WRITE;
        public static int ORGANIZATION_ID = 0;
        public static int CURRENCY_ID = 0;
        public static int EMPLOYEE_ID = 0;
        public static int COMPANY_ID = 0;
        public static int LOGIN_PERSON_ID = 0;
        public static string VERSION_NO = "2.1.0";
        /// <summary>
        /// Holds the digits of VERSION_NO without the dots (2.1.0 gives 210). Nothing here derives
        /// one from the other.
        /// </summary>
        public static int PRODUCT_VERSION = 210;
        public static int BIT = 32;
        public static int PRODUCT_ID = 16;
        public static string SA_PASSWORD = "<sa-password>";
        public static string DOMAIN = "http://vendor.example";
        public static string SECURE_DOMAIN = "http://ssl.vendor.example";
        public static bool EDITABLE_FORM = true;
        public static bool EDITABLE_USER = true;
        public static bool SHOW_COMBO_TEXTBOX = true;

        public static string DIRECTORY_PROGRAM;
        public static string DIRECTORY_APPLICATION_DATA;
        public static string DIRECTORY_DATA;
        public static string DIRECTORY_DOCUMENT;
        public static string DIRECTORY_SYSTEM;
        /// <summary>
        /// The executable's folder, whatever the current directory, read once when the class is
        /// first used; it always ends with a backslash. The LocalDB and SQLite database folders
        /// are copied from it.
        /// </summary>
        public static string DIRECTORY_BIN = Application.StartupPath + @"\";
        public static string DIRECTORY_DATABASE;
        public static string DIRECTORY_DATABASE_PROGRAM;
        public static string DIRECTORY_EAGLE_PROGRAM;

        public static string PATH_PARAMETER;
        public static string PATH_CONFIG;        

        /// <summary>
        /// These are non-generic tables, so values come back as object and must be cast. The
        /// indexer returns null for an absent key.
        /// </summary>
        public static Hashtable PARAMETER_HASHTABLE = new Hashtable();
        public static Hashtable CONFIG_HASHTABLE = new Hashtable();
        public static ArrayList ARRAYLIST_FORM_OPEN = new ArrayList();

        public static bool SHOW_PHOTO = false;
        public static int PHOTO_HEIGHT = 80;
        public static int GRID_ROW_HEIGHT = 0;

        /// <summary>
        /// The defaults below match the FORMAT_ strings digit for digit, for example
        /// DECIMAL_CURRENCY 2 and "n2". Nothing in this class derives one from the other, so
        /// changing one needs the matching one set as well.
        /// </summary>
        public static int DECIMAL_QUANTITY = 0;
        public static int DECIMAL_MATERIAL_QUANTITY = 0;
        public static int DECIMAL_PRODUCT_QUANTITY = 0;
        public static int DECIMAL_CURRENCY = 2;
        public static int DECIMAL_SMALLER_UNIT = 0;
        public static int DECIMAL_UNIT_PRICE = 2;
        public static int DECIMAL_UNIT_COST = 2;
        public static int DECIMAL_PERCENT = 1;
        public static int DECIMAL_EXCHANGE_RATE = 6;

        public static string DATA_PERIOD = "From Last Year";

        public static string COMMA = "";
        public static string FONT_REPORT = "";
        public static string FORMAT_QUANTITY = "n0";
        public static string FORMAT_MATERIAL_QUANTITY = "n0";
        public static string FORMAT_PRODUCT_QUANTITY = "n0";
        public static string FORMAT_CURRENCY = "n2";
        public static string FORMAT_SMALLER_UNIT = "n0";
        public static string FORMAT_UNIT_COST = "n2";
        public static string FORMAT_UNIT_PRICE = "n2";
        /// <summary>
        /// "p" multiplies by 100 and adds the culture's percent sign. For example, 0.125 prints as
        /// "12.5 %" in en-US.
        /// </summary>
        public static string FORMAT_PERCENT = "p1";
        public static string FORMAT_EXCHANGE_RATE = "n6";
        public static string FORMAT_DATE = "MMM d, yy";
        public static int FORMAT_ADDRESS = 0;

        public static Color COLOR_MANDATORY = System.Drawing.Color.LightYellow;
        public static Color COLOR_EITHER_ONE = System.Drawing.Color.Honeydew;
        public static Color COLOR_READ_ONLY = System.Drawing.Color.LightGray;
        public static Color COLOR_ALTERNATING_ROWS = System.Drawing.Color.WhiteSmoke;

        public static bool GLOBAL_USER = true;
        public static bool SUPPORT_NETWORK = false;
        public static bool MULTI_USER = false;
        public static bool MULTI_CURRENCY = false;
        public static bool MULTI_ORGANIZATION = false;
        public static bool DESIGN = true;
        public static bool IS_ADMINISTRATOR;
        public static bool IS_MELVATO;

        public static bool CALLED = false;
        public static bool LOCAL_ADMIN = false;
        public static bool EXCLUSIVE = false;
        public static bool DATABASE_IN_USE = false;

        public static bool SHIP_TO_STOCK;
        public static bool LOCK_SHIP_TO_STOCK;
        public static bool ALLOW_NEGATIVE_MATERIAL_STOCK;
        public static bool SHIP_FROM_STOCK;
        public static bool LOCK_SHIP_FROM_STOCK;
        public static bool ALLOW_NEGATIVE_PRODUCT_STOCK;

        public static bool RIGHT_GLOBAL;
        public static bool RIGHT_PERSONNEL_DEPT;
        public static int RIGHT_PURCHASING;
        public static int RIGHT_INVOICING;
        public static int RIGHT_INVENTORY;
        public static int RIGHT_PRODUCT_SALE;
        public static int RIGHT_FINANCE_TOOL;
        public static int RIGHT_CONTACT;

        public static decimal EXCHANGE_VARIANCE_TOLERANCE = 0.03m;

        public static DataTable TRANSLATE_DATATABLE;
        public static DataTable HELPTIP_DATATABLE;

        public static NEnum.COLUMN ENUM_COLUMN = NEnum.COLUMN.All;

        public static List<string> plColumnName = new List<string>();
        public static Hashtable htData = new Hashtable();

        internal static string selQuery;
        internal static string sPopTitle;
        internal static string sText;

        internal static string[] aData;
        internal static string[] aType;
        internal static string[] aKey;

        public static string ptSentence;
        public static string psInsertColumnList;
        public static string psFit;
        public static string psExcess;

        /// <summary>
        /// Unlike PARAMETER_HASHTABLE, these have no initializer and stay null until some code
        /// assigns a table.
        /// </summary>
        public static Hashtable htNumber_En;
        public static Hashtable htNumber_Cn;
        public static Hashtable htNumber_Tw;

        // Web site and server settings read by DrabeNix and ObvoVikControl. IS_LOCAL_SERVER picks
        // DIRECTORY_LOCAL_WEB over DIRECTORY_REMOTE_WEB (both end with a backslash).
        public static bool IS_LOCAL_SERVER;
        public static bool IS_MOBILE_DEVICE;
        public static string DIRECTORY_LOCAL_WEB;
        public static string DIRECTORY_REMOTE_WEB;
        public static string DIRECTORY_DB_DUPLICATE_TO_SD;
        public static string DIRECTORY_DB_DUPLICATE_TO_DISK;
        public static string REQUEST_SCRIPT_NAME;
        public static string DATABASE_CAPTION;
        public static string WEBSERVER_CODE;
        public static string HOST_COMPANY;
        public static string URL_MAIL_SERVER;
        public static string URL_ROOT_DOMAIN;
        public static string SUBDOMAIN_NAME;
        public static string SITE_NAME;
        public static string SITE_CODE;
        public static string FORMAT_PRICE = "n2";
        /// <summary>
        /// Both data sets are created empty when the class is first used and are shared by every
        /// caller.
        /// </summary>
        public static DataSet dsData = new DataSet();
        public static DataSet DATASET_TASK = new DataSet();

        // Task switches that DrabeNix NSupport.讀工作 reads from Bin\Task.xml (TaskID 1 to 10).
        // The defaults are the values it gives a switch whose row has no TaskSet.
        public static bool TASK_SERVER_ACTIVE = true;
        public static string TASK_SERVER_ACTIVE_DETAIL = "";
        public static bool TASK_DESIGN_MODE;
        public static bool TASK_HIDE_ADSENSE;
        public static bool TASK_HIDE_INTEXT_ADS;
        public static bool TASK_DISABLE_STATISTIC;
        public static bool TASK_DISABLE_SUBMIT;
        public static string TASK_DISABLE_SUBMIT_DETAIL = "";
        public static bool TASK_DISABLE_ANALYSIS;
        public static bool TASK_HIDE_AFFILIATE = true;
        public static bool TASK_DISABLE_UNBLOCK;
        public static bool TASK_DISABLE_RECORD;

        /// <summary>
        /// Sets the engine-dependent globals in two passes. The first switch maps the engine to
        /// ENUM_DATABASE_TYPE and the folders. The second switch reads ENUM_DATABASE_TYPE, not the
        /// argument, to set DATABASE_TYPE and the SQL fragments, and the last line rebuilds
        /// DATABASE_ENGINE_NAME. For an unlisted engine, the second pass reapplies whatever type
        /// was already stored.
        /// </summary>
        public static void 讀設資料庫登入(NEnum.DB_ENGINE eDBServer)
        {
            // Plain, Nebula_ and Demo_ variants of an engine map to the same type. An engine not
            // listed here leaves ENUM_DATABASE_TYPE and the folders unchanged.
            switch (eDBServer)
            {
                case NEnum.DB_ENGINE.SQLServer:
                case NEnum.DB_ENGINE.Nebula_SQLServer:
                case NEnum.DB_ENGINE.Demo_SQLServer:
                    ENUM_DATABASE_TYPE = NEnum.DB_TYPE.SQL_Server;
                    DATABASE_ALIAS = "SQL Server";
                    // No instance name means the default instance, whose folder is named
                    // MSSQLSERVER.
                    if (string.IsNullOrEmpty(INSTANCE_NAME))
                    {
                        DIRECTORY_DATABASE_PROGRAM = @"C:\Program Files\Microsoft SQL Server\MSSQL13.MSSQLSERVER\MSSQL\";
                    }
                    else
                    {
                        // For example, "\X" becomes folder "MSSQL13.X".
                        DIRECTORY_DATABASE_PROGRAM = @"C:\Program Files\Microsoft SQL Server\MSSQL13." + INSTANCE_NAME.Replace("\\", "") + @"\MSSQL\";
                    }
                    // Data files sit in the DATA subfolder of the instance folder, so that path
                    // always ends with a backslash.
                    DIRECTORY_DATABASE = DIRECTORY_DATABASE_PROGRAM + @"DATA\";
                    break;
                case NEnum.DB_ENGINE.LocalDB:
                case NEnum.DB_ENGINE.Demo_LocalDB:
                    ENUM_DATABASE_TYPE = NEnum.DB_TYPE.LocalDB;
                    DATABASE_ALIAS = "LocalDB";
                    DIRECTORY_DATABASE_PROGRAM = @"C:\Program Files\Microsoft SQL Server\130\Tools\";
                    // LocalDB database files are expected beside the executable, while its program
                    // folder is the Tools path above.
                    DIRECTORY_DATABASE = DIRECTORY_BIN;
                    break;
                case NEnum.DB_ENGINE.SQLite:
                case NEnum.DB_ENGINE.Nebula_SQLite:
                case NEnum.DB_ENGINE.Demo_SQLite:
                    ENUM_DATABASE_TYPE = NEnum.DB_TYPE.SQLite;
                    DATABASE_ALIAS = "SQLite";
                    DIRECTORY_DATABASE_PROGRAM = DIRECTORY_BIN;
                    DIRECTORY_DATABASE = DIRECTORY_BIN;
                    break;
            }

            switch (ENUM_DATABASE_TYPE)
            {
                case NEnum.DB_TYPE.SQL_Server:
                    DATABASE_TYPE = "SQL Server";
                    // N' marks a Unicode string literal in SQL Server, and TOP 1 follows SELECT.
                    // SQLite has no N prefix and uses LIMIT 1 at the end of the query instead, so
                    // each engine clears the fragment it does not use.
                    SQL_N = " N'";
                    SQL_TOP = " TOP 1 ";
                    SQL_LIMIT = "";
                    break;
                case NEnum.DB_TYPE.LocalDB:
                    DATABASE_TYPE = "LocalDB";
                    SQL_N = " N'";
                    SQL_TOP = " TOP 1 ";
                    SQL_LIMIT = "";
                    break;
                case NEnum.DB_TYPE.SQLite:
                    DATABASE_TYPE = "SQLite";
                    SQL_N = " '";
                    SQL_TOP = "";
                    SQL_LIMIT = " LIMIT 1 ";
                    break;
            }
            // Runs even when neither switch matched, so it uses the current DATABASE_NAME with
            // whatever DATABASE_TYPE is already stored.
            DATABASE_ENGINE_NAME = DATABASE_TYPE + " " + DATABASE_NAME;
        }
    }
}
