/*
 * Builds a fresh SQL Server database from the four schema scripts, then checks it two ways:
 * against a text file of expected tables, procedures and view columns, and by calling the
 * receiving-discrepancy stored procedures directly. Install is guarded by a static lock and flag,
 * so every fact calls it first, and only the first successful call drops and recreates the
 * database. Scripts are split into batches at GO lines because GO is a client-side separator that
 * SqlCommand cannot run. The batches run on one open connection, in file order.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using CalvaFen;
using Xunit;

namespace CSharpTests.Database
{
    /// <summary>
    /// Installs the shipped schema (001_BusinessSuite2/src/Database/01..04, batches split on GO lines) into a
    /// database of its own on the SQL Server stand-in (stubs/SqlServer, &lt;computer&gt;\NEBULA08 as sa;
    /// EAGLE2_CONNECTION overrides the server and login), then checks it against schema-expectations.txt.
    /// </summary>
    public class SchemaTests
    {
        internal const string TEST_DATABASE = "Eagle2Schema";

        /// <summary>
        /// Walks up from the test binary folder until it finds the solution file, so paths resolve
        /// from the repository root wherever the build output lands.
        /// </summary>
        private static string Root()
        {
            var dir = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory);
            while (dir != null && !File.Exists(Path.Combine(dir.FullName, "BusinessSuite2.sln"))) dir = dir.Parent;
            Assert.True(dir != null, "BusinessSuite2.sln not found above " + AppDomain.CurrentDomain.BaseDirectory);
            return dir.FullName;
        }

        internal static string ConnectionString(string sDatabase)
        {
            var cs = new SqlConnectionStringBuilder(Environment.GetEnvironmentVariable("EAGLE2_CONNECTION")
                ?? "Server=" + Environment.MachineName + "\\NEBULA08; User ID=sa; Password=" + NVar.SA_PASSWORD + "; ");
            // Only the catalog differs between master and the test database. Pooling is off so
            // closed connections are not kept open in a pool, where they would hold the database
            // and block a later DROP DATABASE.
            cs.InitialCatalog = sDatabase;
            cs.Pooling = false;
            return cs.ConnectionString;
        }

        /// <summary>
        /// The lock and the flag are shared by all facts in the run, and the flag is read and set
        /// only inside the lock.
        /// </summary>
        private static readonly object oLock = new object();
        private static bool bInstalled;

        /// <summary>A fresh database holding 01-Tables, 02-Views, 03-Procedures and 04-Seed, as the Database Setup runs them.</summary>
        internal static void Install()
        {
            lock (oLock)
            {
                if (bInstalled) return;
                using (var cn = new SqlConnection(ConnectionString("master")))
                {
                    cn.Open();
                    bool bExists;
                    // A parameterised lookup decides whether to drop first. DROP and CREATE
                    // concatenate the constant name, because identifiers cannot be parameters.
                    using (var cmd = new SqlCommand("SELECT name FROM sysdatabases WHERE name = @name", cn))
                    {
                        cmd.Parameters.AddWithValue("@name", TEST_DATABASE);
                        using (var dr = cmd.ExecuteReader()) bExists = dr.Read();
                    }
                    if (bExists) new SqlCommand("DROP DATABASE " + TEST_DATABASE, cn).ExecuteNonQuery();
                    new SqlCommand("CREATE DATABASE " + TEST_DATABASE, cn).ExecuteNonQuery();
                }
                string sFolder = Path.Combine(Root(), "001_BusinessSuite2", "src", "Database");
                using (var cn = new SqlConnection(ConnectionString(TEST_DATABASE)))
                {
                    cn.Open();
                    foreach (string sFile in new[] { "01-Tables.sql", "02-Views.sql", "03-Procedures.sql", "04-Seed.sql" })
                        foreach (string sBatch in Batches(File.ReadAllText(Path.Combine(sFolder, sFile))))
                        {
                            // A failing batch is rethrown with its file name and batch text, so
                            // the failing statement shows in the test output.
                            try { new SqlCommand(sBatch, cn).ExecuteNonQuery(); }
                            catch (SqlException ex) { throw new Exception(sFile + ": " + ex.Message + "\n" + sBatch, ex); }
                        }
                }
                // The flag is set only after every batch succeeds, so a failed install is tried
                // again by the next fact.
                bInstalled = true;
            }
        }

        private static IEnumerable<string> Batches(string sScript)
        {
            var sb = new StringBuilder();
            // Line endings are normalised to \n before splitting. GO matches case-insensitively,
            // and only on a line of its own after trimming.
            foreach (string sLine in sScript.Replace("\r\n", "\n").Split('\n'))
            {
                if (sLine.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase))
                {
                    // A batch is yielded only if some line is neither blank nor a -- comment; for
                    // example, a GO after only comment lines yields nothing.
                    if (sb.ToString().Split('\n').Any(l => l.Trim().Length > 0 && !l.Trim().StartsWith("--"))) yield return sb.ToString();
                    sb.Clear();
                }
                else sb.Append(sLine).Append('\n');
            }
        }

        [Fact]
        public void EveryObjectTheCodeNamesExistsAndViewsGiveTheBoundColumns()
        {
            Install();
            var faults = new List<string>();
            string[] lines = File.ReadAllLines(Path.Combine(Root(), "tests", "CSharpTests", "Database", "schema-expectations.txt"));
            using (var cn = new SqlConnection(ConnectionString(TEST_DATABASE)))
            {
                cn.Open();
                // Blank lines and # lines are skipped. Every other line must read table, procedure
                // or view, then a name, then an optional ": columns" part.
                foreach (string sLine in lines.Where(l => l.Length > 0 && !l.StartsWith("#")))
                {
                    var m = Regex.Match(sLine, @"^(table|procedure|view) (\w+)(?:: (.*))?$");
                    Assert.True(m.Success, "bad line: " + sLine);
                    string sKind = m.Groups[1].Value, sName = m.Groups[2].Value;
                    try
                    {
                        if (sKind != "view")
                        {
                            var cmd = new SqlCommand("SELECT type FROM sysobjects WHERE name = @name", cn);
                            cmd.Parameters.AddWithValue("@name", sName);
                            object oType = cmd.ExecuteScalar();
                            // sysobjects type U is a user table and P is a stored procedure. The
                            // value is trimmed because the column is fixed width.
                            string sWant = sKind == "table" ? "U" : "P";
                            if (oType == null || Convert.ToString(oType).Trim() != sWant) faults.Add(sKind + " " + sName + " missing");
                        }
                        else
                        {
                            // View lines list the expected column names in order, separated by
                            // single spaces; a trailing ? marks a column that may be NULL.
                            string[] expect = m.Groups[3].Value.Split(' ');
                            using (var dr = new SqlCommand("SELECT * FROM " + sName, cn).ExecuteReader())
                            {
                                string sGot = string.Join(" ", Enumerable.Range(0, dr.FieldCount).Select(i => dr.GetName(i)));
                                // For example, the expectation Code Name? must match columns Code
                                // Name exactly, and only Code is then checked row by row for NULL.
                                string sWant = string.Join(" ", expect.Select(c => c.TrimEnd('?')));
                                if (sGot != sWant) faults.Add(sName + " columns: " + sGot + " <> " + sWant);
                                else
                                    while (dr.Read())
                                        for (int i = 0; i < expect.Length; i++)
                                            if (!expect[i].EndsWith("?") && dr.IsDBNull(i)) faults.Add(sName + "." + expect[i] + " is NULL");
                            }
                        }
                    }
                    catch (SqlException ex) { faults.Add(sKind + " " + sName + ": " + ex.Message); }
                }
            }
            Assert.True(faults.Count == 0, string.Join("\n", faults.Distinct()));
        }

        /// <summary>
        /// Takes name and value pairs, where a null value marks the one int output parameter. It
        /// adds a return-value parameter, asserts the procedure returns no rows, and gives back the
        /// return code, with the output value through oOutput.
        /// </summary>
        private static int Exec(SqlConnection cn, string sProcedure, out object oOutput, params object[] nameValues)
        {
            var cmd = new SqlCommand(sProcedure, cn) { CommandType = CommandType.StoredProcedure };
            SqlParameter pOut = null;
            for (int i = 0; i < nameValues.Length; i += 2)
            {
                string sName = (string)nameValues[i];
                if (nameValues[i + 1] == null) { pOut = cmd.Parameters.Add(sName, SqlDbType.Int); pOut.Direction = ParameterDirection.Output; }
                else cmd.Parameters.AddWithValue(sName, nameValues[i + 1]);
            }
            var pReturn = cmd.Parameters.Add("RETURN", SqlDbType.Int);
            pReturn.Direction = ParameterDirection.ReturnValue;
            // Output and return values are filled only once the reader is closed, which is why
            // they are read after this using block.
            using (var dr = cmd.ExecuteReader()) Assert.False(dr.Read(), sProcedure + " returned rows");
            oOutput = pOut?.Value;
            return (int)pReturn.Value;
        }

        /// <summary>
        /// The receiving-discrepancy procedures as frmReceivingDiscrepancy calls them
        /// (EagleClass.MaterialBuyReadReceiveDiscrepancy.vb, .ReceiveDiscrepancyMaterialDispose.vb):
        /// a number taken twice answers -100 with the first ID, a line is added once, and an instruction with
        /// lines cannot be removed.
        /// </summary>
        [Fact]
        public void ReceivingDiscrepancyProceduresKeepTheCallersContract()
        {
            Install();
            using (var cn = new SqlConnection(ConnectionString(TEST_DATABASE)))
            {
                cn.Open();
                // The number is taken from the clock, so each run is unlikely to reuse a
                // discrepancy number.
                string sNo = "RD" + (DateTime.UtcNow.Ticks % 100000000);
                object[] newArgs = { "@SupplierID", 7, "@DiscrepancyPerID", 0, "@EmployeeID", 0, "@OrganizationID", 0, "@DiscrepancyNo", sNo,
                    "@DiscrepancyDate", new DateTime(2024, 5, 2), "@DiscrepancyAttention", "Ann", "@DiscrepancyTo", "Stores", "@DiscrepancyRemark", "",
                    "@DiscrepancyInstID", null };
                // The first create answers 0, with the new ID in the output parameter.
                Assert.Equal(0, Exec(cn, "ReceiveDiscrepancyInstruction_New", out object oInstID, newArgs));
                int iInstID = (int)oInstID;
                Assert.True(iInstID > 0);
                // The same arguments a second time answer -100 and hand back the first ID.
                Assert.Equal(-100, Exec(cn, "ReceiveDiscrepancyInstruction_New", out object oAgain, newArgs));
                Assert.Equal(iInstID, (int)oAgain);

                // The purchase row is keyed 9000 plus the instruction ID, so it is new for this
                // instruction.
                new SqlCommand("INSERT INTO PurchaseOrder (PurchaseID, PurchaseInstID, PurchaseQuantity) VALUES (" + (9000 + iInstID) + ", 0, 10)", cn).ExecuteNonQuery();
                object[] addArgs = { "@DiscrepancyInstID", iInstID, "@ReceiveInstID", 0, "@PurchaseID", 9000 + iInstID, "@ReceiveQuantity", -2m,
                    "@ReceiveNote", "short", "@ShipToStock", true, "@ToReturn", false, "@ToDebit", true, "@ToDispose", false, "@ToReplace", false,
                    "@ReceiveID", null };
                Assert.Equal(0, Exec(cn, "ReceiveDiscrepancy_Add", out object oReceiveID, addArgs));
                // Adding the same line again answers -100 with the existing ReceiveID.
                Assert.Equal(-100, Exec(cn, "ReceiveDiscrepancy_Add", out object oSame, addArgs));
                Assert.Equal((int)oReceiveID, (int)oSame);

                // Remove answers -103 once the instruction has lines, and UpdateAttention answers
                // -101 for ID -5, which no instruction has.
                Assert.Equal(-103, Exec(cn, "ReceiveDiscrepancyInstruction_Remove", out _, "@DiscrepancyInstID", iInstID));
                Assert.Equal(-101, Exec(cn, "ReceiveDiscrepancyInstruction_UpdateAttention", out _, "@DiscrepancyInstID", -5, "@DiscrepancyAttention", "x"));
            }
        }
    }
}
