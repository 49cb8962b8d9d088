/*
 * Prepares the Eagle2CSClass tests. Open points the library's NVar settings at one test database,
 * installing the schema only on its first successful call, and resets shared state before every
 * test. The New* helpers add rows through the library's own add methods and return the ID that the
 * method leaves in a static EVar field. Some helpers chain: NewSupplier and NewCustomer make a
 * company, which first makes a communication record, and NewMaterial and NewProduct first make an
 * item.
 */
using System;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using CalvaFen;
using Eagle2CSClass;

namespace CSharpTests.Eagle2CSClass
{
    /// <summary>
    /// Installs the shipped schema (001_BusinessSuite2/src/Database/*.sql, as the Database Setup runs them) into a
    /// database of its own on the SQL Server stand-in (stubs/SqlServer, (local)\NEBULA08 as sa;
    /// EAGLE2_CONNECTION overrides server and login), connects the library to it as a caller does
    /// (NVar.讀設資料庫登入, CONNECTION_STRING, ORGANIZATION_ID), and makes the few rows most jobs start from.
    /// Names carry a run stamp, so no job meets an "existed" check of an earlier test.
    /// </summary>
    internal static class Db
    {
        private const string DATABASE = "Eagle2CS";
        /// <summary>
        /// Counter shared by every prefix that Unique is given. It is incremented before use, so
        /// the first suffix is 1.
        /// </summary>
        private static int iSerial;
        /// <summary>
        /// Stays false if Install throws, so the next Open tries the install again.
        /// </summary>
        private static bool bInstalled;
        /// <summary>
        /// Seconds since DateTime's epoch, modulo 1,000,000, written in lowercase hex. The value is
        /// at most 0xF423F, so it is always five digits; for example, 123456 seconds gives "1e240".
        /// </summary>
        private static readonly string sRun = (DateTime.UtcNow.Ticks / TimeSpan.TicksPerSecond % 1000000).ToString("x5");

        /// <summary>
        /// Builds on EAGLE2_CONNECTION when it is set, otherwise on the default server and sa
        /// login. It then overrides the catalog and the pooling setting. Install passes false for
        /// master, so that connection is really closed when it is disposed.
        /// </summary>
        private static string ConnectionString(string sDatabase, bool bPooling = true)
        {
            var cs = new SqlConnectionStringBuilder(Environment.GetEnvironmentVariable("EAGLE2_CONNECTION")
                ?? "Server=(local)\\NEBULA08; User ID=sa; Password=" + NVar.SA_PASSWORD + "; ");
            cs.InitialCatalog = sDatabase;
            cs.Pooling = bPooling;
            return cs.ConnectionString;
        }

        /// <summary>
        /// Every test class constructor calls this. CONNECTION_STRING must be set before Install,
        /// because Install connects with it.
        /// </summary>
        internal static void Open()
        {
            NVar.IS_WINFORM = false;    // NSQL then reports a failure in NVar.ERROR_MESSAGE, without a dialog
            NVar.ERROR_MESSAGE = null;
            NVar.DATABASE_NAME = DATABASE;
            NVar.讀設資料庫登入(NEnum.DB_ENGINE.SQLServer);
            NVar.CONNECTION_STRING = ConnectionString(DATABASE);
            // Reset on each Open, because ProductPages_RemovedForTheOrganizationOnly switches to a
            // random organization.
            NVar.ORGANIZATION_ID = 1;
            if (!bInstalled) { Install(); bInstalled = true; }
        }

        /// <summary>
        /// Drops and recreates the database from master. It then walks up from the test binaries to
        /// the folder holding BusinessSuite2.sln and runs every .sql file there, split into batches
        /// at lines that hold only GO.
        /// </summary>
        private static void Install()
        {
            using (var cn = new SqlConnection(ConnectionString("master", false)))
            {
                cn.Open();
                // The lookup yields null when no such database exists, so only an existing
                // database is dropped.
                if (new SqlCommand("SELECT name FROM sysdatabases WHERE name = '" + DATABASE + "'", cn).ExecuteScalar() != null)
                    new SqlCommand("DROP DATABASE " + DATABASE, cn).ExecuteNonQuery();
                new SqlCommand("CREATE DATABASE " + DATABASE, cn).ExecuteNonQuery();
            }
            var dir = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory);
            while (!File.Exists(Path.Combine(dir.FullName, "BusinessSuite2.sln"))) dir = dir.Parent;
            string[] aFile = Directory.GetFiles(Path.Combine(dir.FullName, "001_BusinessSuite2", "src", "Database"), "*.sql");
            // Ordinal sorting orders files byte by byte by name, so numbered prefixes decide which
            // script runs first.
            Array.Sort(aFile, StringComparer.Ordinal);
            using (var cn = new SqlConnection(NVar.CONNECTION_STRING))
            {
                cn.Open();
                foreach (string sFile in aFile)
                    foreach (string sBatch in Regex.Split(File.ReadAllText(sFile), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                    {
                        // Skipped because the database was already created above under the test
                        // name.
                        if (sBatch.IndexOf("CREATE DATABASE", StringComparison.OrdinalIgnoreCase) >= 0) continue;
                        // Skips batches made only of blank lines or -- comments, such as the text
                        // after a final GO.
                        if (!sBatch.Split('\n').Any(l => l.Trim().Length > 0 && !l.Trim().StartsWith("--"))) continue;
                        // An "already exists" error is ignored. Any other SqlException ends the
                        // install and fails the test.
                        try { new SqlCommand(sBatch, cn).ExecuteNonQuery(); }
                        catch (SqlException ex) when (ex.Message.Contains("already exists")) { }
                    }
            }
        }

        /// <summary>A short text no earlier run has used, e.g. "T3f2a1-4".</summary>
        internal static string Unique(string sPrefix)
        {
            // For example, stamp 3f2a1 on the fourth call with prefix "C" gives "C3f2a1-4".
            return sPrefix + sRun + "-" + (++iSerial);
        }

        /// <summary>
        /// Fixed bytes used wherever a photo, signature or document image is needed. Tests compare
        /// images they read back against this array.
        /// </summary>
        internal static readonly byte[] Image = { 0x89, 0x50, 0x4E, 0x47, 1, 2, 3 };

        internal static int NewCompany(string sName)
        {
            // 增公司 below takes EVar.piCommunicationID, which this call sets, so the two calls must
            // stay in this order.
            EMaster.增通訊("1 Harbour Road", "10000", 0, 0, 0, "", "03-1234567", "", "", "info@example.com", "1 Harbour Road", 0);
            EMaster.增公司(EVar.piCommunicationID, 0, Unique("C"), sName, "HQ", "REG", "", false);
            return EVar.piCompanyID;
        }

        internal static int NewCurrency()
        {
            EStandard.新貨幣(0, Unique("X"), "Test Dollar", "cent");
            return EVar.piCurrencyID;
        }

        internal static int NewItem(bool bIntangible = false)
        {
            string s = Unique("I");
            // One unique string fills the item's code, name and other text fields.
            EMaster.增項目(NEnum.COLUMN.NORMAL, 0, 0, s, "Item " + s, s, bIntangible, s, "", "", "", Image);
            return EVar.piItemID;
        }

        internal static int NewSupplier()
        {
            // NewCompany runs first as the argument, so the EVar.piSupplierID read afterwards
            // belongs to this supplier.
            EMaster.增供應商(NewCompany(Unique("Supplier ")), 0, 0, "", false);
            return EVar.piSupplierID;
        }

        internal static int NewCustomer()
        {
            EMaster.增客戶(NewCompany(Unique("Customer ")), 0, 0, "", false);
            return EVar.piCustomerID;
        }

        internal static int NewMaterial()
        {
            // Created under the current NVar.ORGANIZATION_ID, so once a test changes it, new rows
            // belong to that organization.
            EMaster.增材料(NewItem(), NVar.ORGANIZATION_ID, 1, "", false);
            return EVar.piMaterialID;
        }

        internal static int NewProduct()
        {
            EMaster.增產品(NewItem(), NVar.ORGANIZATION_ID, 1, "", false);
            return EVar.piProductID;
        }

        /// <summary>A quotation of the supplier with one unit cost of the material.</summary>
        internal static int NewCost(int iSupplierID, int iMaterialID, int iCurrencyID, decimal mCost)
        {
            ESubMaster.新材料報價(iSupplierID, 0, 0, 0, NVar.ORGANIZATION_ID, Unique("Q"), DateTime.Today, 0, 0m, 0m, "");
            // The cost row attaches to EVar.piQuoteID, which the quotation added just above has
            // set.
            ESubMaster.增材料成本(EVar.piQuoteID, iMaterialID, iCurrencyID, mCost, 0m, 0m, 1m, 0m, 7, "");
            return EVar.piCostID;
        }

        /// <summary>An offer to the customer with one unit price of the product.</summary>
        internal static int NewPrice(int iCustomerID, int iProductID, int iCurrencyID, decimal mPrice)
        {
            ESubMaster.新產品出價(iCustomerID, 0, 0, 0, 0, NVar.ORGANIZATION_ID, Unique("F"), DateTime.Today, 0, "", 0m, 0m, "");
            // The price row attaches to EVar.piOfferID, which the offer added just above has set.
            ESubMaster.增產品價格(EVar.piOfferID, iProductID, iCurrencyID, mPrice, 0m, 0m, 1m, 0m, 3, "");
            return EVar.piPriceID;
        }

        internal static int NewPurchaseOrder(int iSupplierID)
        {
            EPurchase.新採購訂單指示(iSupplierID, 0, 0, 0, 0, NVar.ORGANIZATION_ID, Unique("PO"), DateTime.Today, 0m, 0m, "",
                0, 0, "", "", "", 0, 0, "", "", "", "", false);
            return EVar.piPurchaseInstID;
        }

        internal static int NewCustomerOrder(int iCustomerID)
        {
            ESale.新客戶訂單指示(iCustomerID, 0, 0, 0, 0, NVar.ORGANIZATION_ID, Unique("SO"), DateTime.Today, 0m, 0m, "",
                0, 0, "", "", "", 0, 0, "", "", "", "", false);
            return EVar.piOrderInstID;
        }
    }
}
