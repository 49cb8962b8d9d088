/*
 * Sets up a new SQLite file, fills a two-row Product table through NSQL, then reads it back as
 * rows, a sum, a maximum and an existence check. Every NSQL call opens its own connection from
 * NVar.CONNECTION_STRING, so the NVar settings must come before the first query. Failures go to
 * the log and NVar.ERROR_MESSAGE and the call returns its default value.
 */
using System;
using System.Data;
using System.IO;
using CalvaFen;

namespace CalvaFenExample
{
    /// <summary>
    /// CalvaFen as a caller uses it: choose the database, keep a small price list in SQLite through NSQL,
    /// and spell the total in words.
    /// </summary>
    internal static class Program
    {
        private static void Main()
        {
            NVar.IS_WINFORM = false;                              // errors go to NVar.ERROR_MESSAGE, no dialog
            NVar.DATABASE_NAME = "Example";
            NVar.讀設資料庫登入(NEnum.DB_ENGINE.SQLite);
            string pathDB = Path.Combine(Path.GetTempPath(), "CalvaFenExample.db");
            // File.Delete does not throw when the file is missing, and removing an old file lets
            // CREATE TABLE succeed on every run.
            File.Delete(pathDB);
            NVar.CONNECTION_STRING = "Data Source=" + pathDB;

            NSQL.寫("CREATE TABLE Product (ProductID int, ProductName nvarchar(50), Price decimal(18,2))", "Create Product");
            NSQL.寫("INSERT INTO Product VALUES ('1'," + NVar.SQL_N + "Desk', '1200.50'), ('2'," + NVar.SQL_N + "Chair', '234.00')", "Add Product");
            // Each 寫 resets NVar.SUCCESS to false, so this shows the INSERT's outcome only.
            Console.WriteLine("Engine       : " + NVar.DATABASE_ENGINE_NAME + ", write " + (NVar.SUCCESS ? "ok" : NVar.ERROR_MESSAGE));

            foreach (DataRow rwProduct in NSQL.選數據表("SELECT ProductName, Price FROM Product ORDER BY ProductID", "Select Product").Rows)
                Console.WriteLine("  " + Convert.ToString(rwProduct["ProductName"]).PadRight(10) + Convert.ToDecimal(rwProduct["Price"]).ToString(NVar.FORMAT_CURRENCY));

            // 1200.50 + 234.00 gives 1434.50; an empty table or a failed query gives the default
            // 0.
            decimal mTotal = NSQL.取算數目("SELECT sum(Price) FROM Product", "Total");
            Console.WriteLine("Total        : " + mTotal.ToString(NVar.FORMAT_CURRENCY));
            Console.WriteLine("In words     : " + NConvert.翻金額為拉丁文(mTotal, 2, 2, "Dollar", "", "and", "Cent", "", "Only", ""));
            // The maximum is 2, so this prints 3; a failed query returns the default -1 and prints
            // 0.
            Console.WriteLine("Next ID      : " + (NSQL.取算整數("SELECT max(ProductID) FROM Product", "Get Last ID") + 1));
            // 查有無 puts "SELECT" and NVar.SQL_TOP in front and NVar.SQL_LIMIT after, so the text
            // starts with a space; no Sofa row prints False.
            Console.WriteLine("Has a Sofa   : " + NSQL.查有無(" ProductID FROM Product WHERE ProductName=" + NVar.SQL_N + "Sofa'", "Check Product"));
            Console.WriteLine("This quarter : " + NGet.取時期之開始日("This Quarter").ToString("yyyy-MM-dd") + " .. " + NGet.取時期之結束日("This Quarter").ToString("yyyy-MM-dd"));
        }
    }
}
