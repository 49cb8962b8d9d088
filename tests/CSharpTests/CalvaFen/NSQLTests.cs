/*
 * Runs one shared script of creates, inserts, reads, scalar lookups, existence checks, table
 * fills, updates and deletes through the NSQL static methods on two engines: a SQLite file in a
 * per-test temp folder, and SQL Server with a randomly named table that is dropped afterwards. The
 * engine comes from NVar.讀設資料庫登入 and NVar.CONNECTION_STRING, which are static settings, so every
 * fact sets both before its first NSQL call. The class sits in the NVar collection, so xUnit does
 * not run it in parallel with other classes that change those statics. Outcomes are read back from
 * NVar.SUCCESS and NVar.ERROR_MESSAGE after each call.
 */
using System;
using System.Data;
using System.IO;
using CalvaFen;
using Xunit;

namespace CSharpTests.CalvaFen
{
    /// <summary>
    /// NSQL's reads and writes as 003 calls them, on SQLite (a file database) and on SQL Server through
    /// the stand-in (stubs/SqlServer, (local)\NEBULA08; EAGLE2_CONNECTION overrides the connection, as in the Eagle2CSClass tests).
    /// </summary>
    [Collection("NVar")]
    public class NSQLTests : IDisposable
    {
        /// <summary>
        /// xUnit makes a new instance for each fact, so every fact gets its own folder and its
        /// SQLite file starts empty.
        /// </summary>
        private readonly string dirTemp = Path.Combine(Path.GetTempPath(), "cfsql-" + Guid.NewGuid().ToString("N"));

        public NSQLTests()
        {
            Directory.CreateDirectory(dirTemp);
            // These settings are made in the constructor so each fact starts from the same static
            // state, whatever an earlier fact left behind.
            NVar.IS_WINFORM = false;
            NVar.DIRECTORY_APPLICATION_DATA = dirTemp + Path.DirectorySeparatorChar;   // the error log goes here
        }

        public void Dispose()
        {
            // The recursive delete removes the SQLite file and the error log together with the
            // folder.
            Directory.Delete(dirTemp, true);
        }

        /// <summary>
        /// The table name is a parameter so SQL Server can use a unique name while SQLite reuses
        /// Unit in its fresh file. The steps build on each other: the two rows (rates 2.5 and 1.25,
        /// Discon 0 and 1) feed every later sum, max and existence check.
        /// </summary>
        private static void ReadsAndWrites(string sTable)
        {
            NSQL.寫("CREATE TABLE " + sTable + " (UnitID int, UnitSign nvarchar(20), Rate decimal(18,4), Discon bit, RateDate datetime)", "Create");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // NVar.SQL_N supplies the opening of the text literal, since only the closing quote
            // follows kg. The int, decimal and bit values are also written quoted.
            NSQL.寫("INSERT INTO " + sTable + " (UnitID, UnitSign, Rate, Discon, RateDate) VALUES ('1', " + NVar.SQL_N + "kg', '2.5', '0', '2026-03-01')", "Add Unit");
            NSQL.寫("INSERT INTO " + sTable + " (UnitID, UnitSign, Rate, Discon, RateDate) VALUES ('2', " + NVar.SQL_N + "pcs', '1.25', '1', '2026-02-01')", "Add Unit");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            // A WHERE that matches nothing is expected to give null and to set NVar.SUCCESS false,
            // as the lines below check.
            DataRow x = NSQL.讀數據行("SELECT UnitSign, Rate, Discon FROM " + sTable + " WHERE UnitID=2", "Read Unit");
            Assert.True(NVar.SUCCESS);
            Assert.Equal("pcs", Convert.ToString(x["UnitSign"]));
            Assert.Equal(1.25m, Convert.ToDecimal(x["Rate"]));
            Assert.Null(NSQL.讀數據行("SELECT UnitSign FROM " + sTable + " WHERE UnitID=9", "Read Unit"));
            Assert.False(NVar.SUCCESS);

            // The values traced from the two rows are: max(UnitID) 2; 2.5 + 1.25 = 3.75; a sum
            // over no rows (SQL NULL) read as 0m; and -1 for an integer with no row.
            Assert.Equal(2, NSQL.取算整數("SELECT max(UnitID) FROM " + sTable, "Get Last UnitID"));
            Assert.Equal(-1, NSQL.取算整數("SELECT UnitID FROM " + sTable + " WHERE UnitSign='box'", "Get UnitID"));   // not found
            Assert.Equal(3.75m, NSQL.取算數目("SELECT sum(Rate) FROM " + sTable, "Sum"));
            Assert.Equal(0m, NSQL.取算數目("SELECT sum(Rate) FROM " + sTable + " WHERE UnitID=9", "Sum"));
            Assert.Equal("kg", NSQL.取字串("SELECT UnitSign FROM " + sTable + " WHERE UnitID=1", "Get Sign"));
            // The third argument is what 取字串 returns when no row matches.
            Assert.Equal("none", NSQL.取字串("SELECT UnitSign FROM " + sTable + " WHERE UnitID=9", "Get Sign", "none"));
            Assert.True(NSQL.取是否("SELECT Discon FROM " + sTable + " WHERE UnitID=2", "Get Discon"));
            // The earliest date comes from row 2. .Date drops any time part the engine returns,
            // and the last argument is the fallback when there is no row.
            Assert.Equal(new DateTime(2026, 2, 1), NSQL.取日期("SELECT min(RateDate) FROM " + sTable, "Earliest", new DateTime(2078, 12, 31)).Date);

            // The text passed to 查有無 begins at the column list, with a leading space, so the
            // method must add whatever comes before it.
            Assert.True(NSQL.查有無(" UnitID FROM " + sTable + " WHERE UnitSign=" + NVar.SQL_N + "kg'", "Check"));
            Assert.False(NSQL.查有無(" UnitID FROM " + sTable + " WHERE UnitSign=" + NVar.SQL_N + "box'", "Check"));
            Assert.True(NSQL.查已經("EXISTS (SELECT * FROM " + sTable + " WHERE Discon=1) ", "Verify used", false));
            Assert.False(NSQL.查已經("EXISTS (SELECT * FROM " + sTable + " WHERE UnitID>5) ", "Verify used", true));

            // Only the row count is checked, so the trailing arguments are left as zeros and empty
            // strings.
            Assert.Equal(2, NSQL.選數據表("SELECT * FROM " + sTable + " ORDER BY UnitID", "Select", 0, 0, "", "", "").Rows.Count);
            Assert.Equal(2, NSQL.選數據集("SELECT * FROM " + sTable, "Select").Tables[0].Rows.Count);
            DataSet dsReport = new DataSet();
            // 填數據集 fills a table named by its second argument inside a DataSet the caller owns, so
            // the result is read back by that name.
            NSQL.填數據集(dsReport, "Unit", "SELECT * FROM " + sTable, "Fill");
            Assert.Equal(2, dsReport.Tables["Unit"].Rows.Count);
            // The bracketed column list is compared ignoring case (the last argument is true).
            Assert.Equal("([UnitID], [UnitSign], [Rate], [Discon], [RateDate])", NConvert.解縱行為插入字串(NSQL.選資料庫表構造(sTable)), true);

            NSQL.寫("UPDATE " + sTable + " SET Rate='3' WHERE UnitID=1", "Correct Unit");
            NSQL.寫("DELETE FROM " + sTable + " WHERE UnitID=2", "Delete Unit");
            // After the update and the delete only row 1 remains, with Rate 3, so the sum is 3.
            Assert.Equal(3m, NSQL.取算數目("SELECT sum(Rate) FROM " + sTable, "Sum"));
        }

        [Fact]
        public void SQLite_ReadsAndWrites()
        {
            NVar.讀設資料庫登入(NEnum.DB_ENGINE.Nebula_SQLite);
            Assert.Equal(NEnum.DB_TYPE.SQLITE, NVar.ENUM_DATABASE_TYPE);   // the spelling 003's switches use
            NVar.CONNECTION_STRING = "Data Source=" + Path.Combine(dirTemp, "Nebula.db");
            ReadsAndWrites("Unit");
        }

        [Fact]
        public void SQLServer_ReadsAndWrites()
        {
            NVar.讀設資料庫登入(NEnum.DB_ENGINE.SQLServer);
            Assert.Equal(NEnum.DB_TYPE.SQLSERVER, NVar.ENUM_DATABASE_TYPE);
            // When the environment variable is set, it replaces the whole connection string.
            NVar.CONNECTION_STRING = Environment.GetEnvironmentVariable("EAGLE2_CONNECTION")
                ?? "Server=(local)\\NEBULA08; DataBase =master; User ID=sa; Password=" + NVar.SA_PASSWORD + "; ";
            // An 8-hex-digit suffix keeps separate runs on one server from clashing on a table
            // name.
            string sTable = "CalvaFenUnit" + Guid.NewGuid().ToString("N").Substring(0, 8);
            // The finally drops the table even when an assertion inside ReadsAndWrites throws, so
            // no table is left on the server.
            try { ReadsAndWrites(sTable); }
            finally { NSQL.寫("DROP TABLE " + sTable, "Drop", NEnum.POP.NONE); }
        }

        [Fact]
        public void SQLite_RowCopiedByInsertString_KeepsBackslashes()
        {
            NVar.讀設資料庫登入(NEnum.DB_ENGINE.SQLite);
            NVar.CONNECTION_STRING = "Data Source=" + Path.Combine(dirTemp, "Nebula.db");
            NSQL.寫("CREATE TABLE Doc (DocID int, DocPath nvarchar(200))", "Create");
            NSQL.寫("CREATE TABLE DocCopy (DocID int, DocPath nvarchar(200))", "Create");
            NSQL.寫("INSERT INTO Doc (DocID, DocPath) VALUES ('1', " + NVar.SQL_N + @"C:\Eagle\Doc.pdf')", "Add Doc");

            // The order matters: 解縱行為插入字串 runs on the target structure before the next two lines
            // read NVar.plColumnName and NVar.psInsertColumnList.
            DataTable dtTo = NSQL.選資料庫表構造("DocCopy");
            NConvert.解縱行為插入字串(dtTo);
            // The source path holds backslashes, which must pass through the generated VALUES
            // string unchanged, as the last assert checks.
            string sValues = NConvert.解資料庫表為插入字串(NSQL.讀數據行("SELECT * FROM Doc", "Read Doc"), NVar.plColumnName, dtTo);
            NSQL.寫("INSERT INTO DocCopy " + NVar.psInsertColumnList + " VALUES " + sValues, "Copy Doc");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            Assert.Equal(@"C:\Eagle\Doc.pdf", NSQL.取字串("SELECT DocPath FROM DocCopy", "Get Path"));
        }

        [Fact]
        public void FailedQuery_ReportsAndReturnsTheDefault()
        {
            NVar.讀設資料庫登入(NEnum.DB_ENGINE.SQLite);
            NVar.CONNECTION_STRING = "Data Source=" + Path.Combine(dirTemp, "Nebula.db");

            // NoSuchTable is never created, so every call below fails. The error message is
            // expected to start with the caller's label and a colon.
            NSQL.寫("INSERT INTO NoSuchTable VALUES (1)", "Add Nothing", NEnum.POP.NONE);
            Assert.False(NVar.SUCCESS);
            Assert.StartsWith("Add Nothing: ", NVar.ERROR_MESSAGE);
            // On failure the given fallback comes back: 201 from 取算整數, true from 查有無 and an empty
            // table from 選數據表.
            Assert.Equal(201, NSQL.取算整數("SELECT x FROM NoSuchTable", "Get", 201, NEnum.POP.NONE));
            Assert.True(NSQL.查有無(" x FROM NoSuchTable", "Check", true));
            Assert.Empty(NSQL.選數據表("SELECT x FROM NoSuchTable", "Select").Rows);
            // With POP.THROW_EX the failure surfaces as an exception instead of a fallback value.
            Assert.ThrowsAny<Exception>(() => NSQL.取字串("SELECT x FROM NoSuchTable", "Get", "", NEnum.POP.THROW_EX));
        }
    }
}
