// Tests of the SQL Server stand-in (stubs/SqlServer) through System.Data.SqlClient, as the program reaches it.
// Assumes stubs/SqlServer/start.sh has run; the address comes from SQLSERVER_STANDIN (default 127.0.0.1,1433).
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using Xunit;

namespace CSharpTests.SqlServer
{
    /// <summary>
    /// xUnit class fixture, built once for StandInTests. Its constructor creates a uniquely named
    /// database with an Employee table, and Dispose drops that database again.
    /// </summary>
    public class StandInDatabase : IDisposable
    {
        /// <summary>
        /// Read once when the type is first used. It may be any server string SqlClient accepts,
        /// including the host,port form.
        /// </summary>
        public static readonly string Address = Environment.GetEnvironmentVariable("SQLSERVER_STANDIN") ?? "127.0.0.1,1433";
        /// <summary>
        /// Eight hex digits of a new GUID give each fixture its own database. The name is pasted
        /// unquoted into CREATE and DROP, so it must stay a plain identifier, which this prefix
        /// plus hex digits always is.
        /// </summary>
        public readonly string Name = "StandInTest" + Guid.NewGuid().ToString("N").Substring(0, 8);

        public StandInDatabase()
        {
            // The database does not exist yet, so it is created over a master connection. Run then
            // connects to it by Name.
            Master("CREATE DATABASE " + Name);
            // The column types match what the readers cast to: int, nvarchar, decimal(18, 2),
            // datetime, bit and image.
            Run(@"CREATE TABLE Employee (
    EmployeeID int NOT NULL PRIMARY KEY,
    FullName nvarchar(255) NULL DEFAULT N'',
    Salary decimal(18, 2) NULL DEFAULT 0,
    HireDate datetime NULL,
    DisconEmployee bit NOT NULL DEFAULT 0,
    EmployeePhoto image NULL)");
        }

        /// <summary>
        /// A server passed in replaces Address; the instance-name test uses this. The connection
        /// timeout is 10 seconds.
        /// </summary>
        public static string ConnString(string db, string server = null)
        {
            return "Server=" + (server ?? Address) + ";DataBase =" + db + ";User ID=sa;Password=sa;Connect Timeout=10";
        }

        /// <summary>
        /// Each call opens and closes a fresh connection: Master works against master, Run against
        /// this fixture's database.
        /// </summary>
        public void Master(string sql) { Exec(ConnString("master"), sql); }
        public void Run(string sql) { Exec(ConnString(Name), sql); }

        /// <summary>
        /// ExecuteScalar returns the first column of the first row, null when there is no row, and
        /// DBNull for a SQL NULL.
        /// </summary>
        public object Scalar(string sql)
        {
            using (var c = new SqlConnection(ConnString(Name)))
            {
                c.Open();
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        static void Exec(string cs, string sql)
        {
            using (var c = new SqlConnection(cs)) { c.Open(); new SqlCommand(sql, c).ExecuteNonQuery(); }
        }

        public void Dispose()
        {
            // Pooled connections can still hold the database open, which would make DROP DATABASE
            // fail because the database is in use.
            SqlConnection.ClearAllPools();
            // A failed drop is ignored, so teardown does not hide the tests' own results.
            try { Master("DROP DATABASE " + Name); } catch (SqlException) { }
        }
    }

    /// <summary>
    /// Tests share one database, so each clears its own key range before inserting: 7, 20–21, 30–32
    /// and 40.
    /// </summary>
    public class StandInTests : IClassFixture<StandInDatabase>
    {
        readonly StandInDatabase db;
        public StandInTests(StandInDatabase db) { this.db = db; }

        [Fact]
        public void IfExistsBatchAnswersABitCaseInsensitively()
        {
            db.Run("DELETE FROM Employee WHERE EmployeeID = 7");
            // The key and bit are given as quoted strings, and the server must convert them to int
            // and bit.
            db.Run("INSERT INTO Employee (EmployeeID, FullName, DisconEmployee) VALUES ('7', N'Alice Smith', '1')");
            // The batch returns a single one-row bit result whether or not the row exists; {0} is
            // filled in by string.Format.
            const string probe = "IF EXISTS (SELECT * FROM Employee WHERE FullName = N'{0}' AND DisconEmployee = 1) SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS bit)";
            using (var c = new SqlConnection(StandInDatabase.ConnString(db.Name)))
            {
                c.Open();
                // The upper-cased form of the stored name must match, as it would under a
                // case-insensitive collation, and the other name matches no row.
                foreach (var name in new[] { "ALICE SMITH", "Bob" })
                    using (var r = new SqlCommand(string.Format(probe, name), c).ExecuteReader())
                    {
                        Assert.True(r.Read());
                        Assert.Equal(name != "Bob", r.GetBoolean(0));
                    }
            }
        }

        [Fact]
        public void ParameterisedInsertReadsBackWithTheTypesReadersCastTo()
        {
            // The bytes include 0 and 255, so the image round-trip is checked at both ends of the
            // byte range.
            var photo = new byte[] { 1, 2, 3, 0, 255 };
            var hired = new DateTime(2021, 3, 4, 5, 6, 7);
            using (var c = new SqlConnection(StandInDatabase.ConnString(db.Name)))
            {
                c.Open();
                new SqlCommand("DELETE FROM Employee WHERE EmployeeID IN (20, 21)", c).ExecuteNonQuery();
                // Parameters carry the name that contains an apostrophe, so no quote escaping is
                // needed.
                var ins = new SqlCommand("INSERT INTO Employee (EmployeeID, FullName, Salary, HireDate, DisconEmployee, EmployeePhoto) VALUES (@ID, @FullName, @Salary, @HireDate, @Discon, @Photo)", c);
                ins.Parameters.Add("@ID", SqlDbType.Int).Value = 20;
                ins.Parameters.AddWithValue("@FullName", "O'Brien");
                ins.Parameters.Add("@Salary", SqlDbType.Decimal).Value = 1234.56m;
                ins.Parameters.Add("@HireDate", SqlDbType.DateTime).Value = hired;
                ins.Parameters.Add("@Discon", SqlDbType.Bit).Value = true;
                ins.Parameters.Add("@Photo", SqlDbType.Image).Value = photo;
                Assert.Equal(1, ins.ExecuteNonQuery());
                // Row 21 has no HireDate, so that column is NULL, and its salary is a string
                // literal converted to decimal.
                new SqlCommand("INSERT INTO Employee (EmployeeID, FullName, Salary) VALUES ('21', N'Zed', '0.44')", c).ExecuteNonQuery();

                // The lower-case column name and the lower-case pattern must still match row 20
                // case-insensitively. TOP 1 with ORDER BY guarantees row 20 is the one returned.
                var sel = new SqlCommand("SELECT TOP 1 EmployeeID, FullName, Salary, HireDate, DisconEmployee, EmployeePhoto FROM Employee WHERE fullname LIKE N'%' + @Part + N'%' ORDER BY EmployeeID", c);
                sel.Parameters.AddWithValue("@Part", "o'b");
                using (var r = sel.ExecuteReader())
                {
                    Assert.True(r.Read());
                    Assert.Equal("EmployeeID", r.GetName(0));
                    Assert.Equal(20, r.GetInt32(0));
                    Assert.Equal("O'Brien", r.GetString(1));
                    Assert.Equal(1234.56m, r.GetDecimal(2));
                    Assert.Equal(hired, r.GetDateTime(3));
                    Assert.True(r.GetBoolean(4));
                    Assert.Equal(photo, (byte[])r.GetValue(5));
                    Assert.False(r.Read());
                }
                // Worked numbers: max(20, 21) = 21, count = 2, sum 1234.56 + 0.44 = 1235.00, and
                // min ignores row 31's NULL HireDate, so it returns the hire date of row 20.
                using (var r = new SqlCommand("SELECT max(EmployeeID), count(EmployeeID), sum(Salary), min(HireDate) FROM Employee WHERE EmployeeID IN (20, 21)", c).ExecuteReader())
                {
                    Assert.True(r.Read());
                    Assert.Equal(21, r.GetInt32(0) );
                    Assert.Equal(2, r.GetInt32(1));
                    Assert.Equal(1235.00m, r.GetDecimal(2));
                    Assert.Equal(hired, r.GetDateTime(3));
                }
            }
        }

        [Fact]
        public void TSqlRewritesRun()
        {
            db.Run("DELETE FROM Employee WHERE EmployeeID BETWEEN 30 AND 32");
            db.Run("INSERT INTO Employee (EmployeeID, FullName, HireDate) VALUES (30, N'Ann', '2020-01-31')");
            // len ignores trailing spaces, so rows 30 and 31 both have length 3. The tie falls to
            // EmployeeID, which picks row 30 and gives its name, a carriage return and "30".
            db.Run("INSERT INTO Employee (EmployeeID, FullName, HireDate) VALUES (31, N'Ben  ', '2020-02-01')");
            Assert.Equal("Ann" + "\r" + "30", db.Scalar("SELECT TOP 1 [FullName] + char(13) + CAST(EmployeeID AS nvarchar(10)) FROM [dbo].[Employee] WHERE EmployeeID >= 30 ORDER BY len(FullName), EmployeeID"));
            // The lower bound is one day before the upper bound, and row 31's HireDate equals the
            // upper bound, so BETWEEN counts it. There is no space between "31" and ORDER, and the
            // statement must still parse.
            Assert.Equal(1, db.Scalar("SELECT count(*) FROM Employee WHERE HireDate BETWEEN DATEADD(dd, -1, '2020-02-01') AND '2020-02-01' AND EmployeeID=31ORDER BY 1"));
            // The join filter uses a lower-case name, so row 30 must be removed by a
            // case-insensitive match.
            db.Run("DELETE Employee FROM Employee INNER JOIN Employee e2 ON e2.EmployeeID = Employee.EmployeeID WHERE e2.FullName = N'ann'");
            Assert.Equal(0, db.Scalar("SELECT count(*) FROM Employee WHERE EmployeeID = 30"));
        }

        [Fact]
        public void ProcedureGivesOutputAndReturnValueWithoutResultSet()
        {
            // If the name already exists, the procedure returns -100 and outputs that row's ID.
            // Otherwise it inserts max(EmployeeID) + 1, outputs that ID, and returns 0. SET
            // NOCOUNT ON suppresses the row-count messages.
            db.Run(@"CREATE PROCEDURE Employee_New
    @FullName nvarchar(255),
    @EmployeeID int OUTPUT
AS
BEGIN
    SET NOCOUNT ON
    SET @EmployeeID = 0
    IF EXISTS (SELECT * FROM Employee WHERE FullName = @FullName)
    BEGIN
        SELECT @EmployeeID = EmployeeID FROM Employee WHERE FullName = @FullName
        RETURN -100
    END
    DECLARE @Next int
    SELECT @Next = ISNULL(max(EmployeeID), 0) + 1 FROM Employee
    INSERT INTO Employee (EmployeeID, FullName) VALUES (@Next, @FullName)
    SET @EmployeeID = @Next
    RETURN 0
END");
            // The first call inserts a new row, so its ID must now be the table's highest.
            int first = Call("Procedure Person", out int rc);
            Assert.Equal(0, rc);
            Assert.Equal(first, (int)db.Scalar("SELECT max(EmployeeID) FROM Employee"));
            // The upper-cased name finds the row the first call inserted, so the same ID comes
            // back with -100.
            Assert.Equal(first, Call("PROCEDURE PERSON", out rc));
            Assert.Equal(-100, rc);
        }

        int Call(string name, out int rc)
        {
            using (var c = new SqlConnection(StandInDatabase.ConnString(db.Name)))
            {
                c.Open();
                var cmd = new SqlCommand("Employee_New", c) { CommandType = CommandType.StoredProcedure };
                cmd.Parameters.Add("@FullName", SqlDbType.NVarChar, 255).Value = name;
                cmd.Parameters.Add("@EmployeeID", SqlDbType.Int).Direction = ParameterDirection.Output;
                cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int).Direction = ParameterDirection.ReturnValue;
                var r = cmd.ExecuteReader();   // as the program does: outputs read with the reader still open
                // A NULL in either parameter would make these int casts throw.
                rc = (int)cmd.Parameters["@RETURN_VALUE"].Value;
                int id = (int)cmd.Parameters["@EmployeeID"].Value;
                r.Close();
                return id;
            }
        }

        [Fact]
        public void BackupThenRestoreBringsTheRowsBack()
        {
            string file = Path.Combine(Path.GetTempPath(), db.Name + ".bak");
            db.Run("DELETE FROM Employee WHERE EmployeeID = 40");
            db.Run("INSERT INTO Employee (EmployeeID, FullName) VALUES (40, N'Kept')");
            // Pools are cleared so that no idle connection keeps the database in use during BACKUP
            // and RESTORE.
            SqlConnection.ClearAllPools();
            using (var c = new SqlConnection(StandInDatabase.ConnString("Master")))
            {
                c.Open();
                var b = new SqlCommand("BACKUP DATABASE [" + db.Name + "] TO DISK = @BackupFile", c);
                b.Parameters.AddWithValue("@BackupFile", file);
                b.ExecuteNonQuery();
                Assert.True(new FileInfo(file).Length > 0);
                // This change is made after the backup, so the restore must undo it.
                db.Run("UPDATE Employee SET FullName = N'Changed' WHERE EmployeeID = 40");
                var r = new SqlCommand("RESTORE DATABASE [" + db.Name + "] FROM DISK = @BackupFile", c);
                r.Parameters.AddWithValue("@BackupFile", file);
                r.ExecuteNonQuery();
            }
            // Pools are cleared again so Scalar opens a new connection instead of reusing one from
            // before the restore.
            SqlConnection.ClearAllPools();
            Assert.Equal("Kept", db.Scalar("SELECT FullName FROM Employee WHERE EmployeeID = 40"));
            File.Delete(file);
        }

        [Fact]
        public void DetachedFileAttachesAsAnotherDatabase()
        {
            // Both names extend the fixture's name, so they stay unique across runs.
            string name = db.Name + "D", copy = db.Name + "Demo";
            db.Master("CREATE DATABASE " + name);
            using (var c = new SqlConnection(StandInDatabase.ConnString(name)))
            {
                c.Open();
                new SqlCommand("CREATE TABLE Note (NoteID int PRIMARY KEY, NoteText nvarchar(20)) INSERT INTO Note VALUES (1, N'kept')", c).ExecuteNonQuery();
            }
            // Pooled connections to the new database are dropped so sp_detach_db is not blocked.
            SqlConnection.ClearAllPools();
            string file;
            using (var c = new SqlConnection(StandInDatabase.ConnString("master")))
            {
                c.Open();
                // sysdatabases.filename gives the physical file that is later attached under the
                // other name.
                var f = new SqlCommand("SELECT filename FROM sysdatabases WHERE name = @name", c);
                f.Parameters.AddWithValue("@name", name);
                file = (string)f.ExecuteScalar();
                var detach = new SqlCommand("EXEC sp_detach_db @dbname = @DatabaseName", c);
                detach.Parameters.AddWithValue("@DatabaseName", name);
                detach.ExecuteNonQuery();
                // Once the database is detached, the lookup finds no row, so ExecuteScalar returns
                // null.
                Assert.Null(f.ExecuteScalar());
                var attach = new SqlCommand("EXEC sp_attach_single_file_db @dbname = @DatabaseName, @physname = @DatabaseFile", c);
                attach.Parameters.AddWithValue("@DatabaseName", copy);
                attach.Parameters.AddWithValue("@DatabaseFile", file);
                attach.ExecuteNonQuery();
            }
            using (var c = new SqlConnection(StandInDatabase.ConnString(copy)))
            {
                c.Open();
                Assert.Equal("kept", new SqlCommand("SELECT NoteText FROM Note WHERE NoteID = 1", c).ExecuteScalar());
            }
            SqlConnection.ClearAllPools();
            db.Master("DROP DATABASE " + copy);
        }

        [Fact]
        public void ServerCatalogAndErrorsAreSqlServers()
        {
            using (var c = new SqlConnection(StandInDatabase.ConnString("Master")))
            {
                c.Open();
                var cmd = new SqlCommand("SELECT filename FROM sysdatabases WHERE name = @name", c);
                // The name is looked up in lower case and must still be found; its file name ends
                // in the database name plus ".mdf".
                cmd.Parameters.AddWithValue("@name", db.Name.ToLowerInvariant());
                Assert.EndsWith(db.Name + ".mdf", (string)cmd.ExecuteScalar());
                // The query asks for the login in upper case and gets the stored lower-case name
                // back.
                Assert.Equal("sa", new SqlCommand("SELECT name FROM sys.syslogins WHERE name = 'SA'", c).ExecuteScalar());
            }
            // Employee already exists in the fixture's database, so creating it again must raise
            // SqlException.
            var e = Assert.Throws<SqlException>(() => db.Run("CREATE TABLE Employee (EmployeeID int)"));
            Assert.Contains("already an object named", e.Message);
            // Opening a connection to a database that does not exist must fail at Open.
            Assert.Throws<SqlException>(() => new SqlConnection(StandInDatabase.ConnString("NoSuchDatabase")).Open());
        }

        [Fact]
        public void InstanceNameResolvesThroughTheBrowser()
        {
            // The port is the part after the comma in Address; when there is no comma, it is taken
            // to be 1433.
            string port = StandInDatabase.Address.Contains(",") ? StandInDatabase.Address.Split(',')[1] : "1433";
            if (port != "1433") return;   // the browser names the stand-in's own port; only the default is tested here
            // A server written as host\instance is resolved by SqlClient through the SQL Server
            // Browser service before connecting.
            using (var c = new SqlConnection(StandInDatabase.ConnString(db.Name, "127.0.0.1\\NEBULA08")))
            {
                c.Open();
                Assert.Equal(db.Name, c.Database);
            }
        }
    }
}
