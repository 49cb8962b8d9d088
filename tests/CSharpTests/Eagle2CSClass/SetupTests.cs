/*
 * Tests setup data (countries, mail servers, options, auto-numbers) and the shared EShare checks
 * for next ID, next number, existence and use. Results come back through NVar status flags and
 * EVar fields. Some tests overwrite NVar.ORGANIZATION_ID with a random organization and do not
 * restore it, so later tests in the collection run with whichever organization was set last.
 */
using System;
using CalvaFen;
using Eagle2CSClass;
using Xunit;

namespace CSharpTests.Eagle2CSClass
{
    /// <summary>Countries, mail servers, options, auto-numbers, and the next-number, exists and used checks they rest on.</summary>
    [Collection("Eagle2CSClass")]
    public class SetupTests
    {
        /// <summary>
        /// Runs before every test because xUnit creates a new instance for each one.
        /// </summary>
        public SetupTests() { Db.Open(); }

        /// <summary>An organization no row refers to yet, so per-organization numbers start afresh.</summary>
        private static int FreshOrganization()
        {
            // Random.Next(1, 899000) returns 1 to 898999, so the ID falls between 1001 and 899999.
            return 1000 + new Random().Next(1, 899000);
        }

        [Fact]
        public void Country_AddCorrectDelete()
        {
            string sName = Db.Unique("Land ");
            ESupport.增國家(sName);
            int iCountryID = EVar.piCountryID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            ESupport.增國家(sName);                               // a second add finds the first
            // Adding a name that already exists returns the existing country's ID and creates no
            // second row.
            Assert.Equal(iCountryID, EVar.piCountryID);

            ESupport.改國家(iCountryID, sName + " Isles");
            // After the rename, a lookup by the new name finds the same ID.
            Assert.Equal(iCountryID, EShare.取證(EEnum.Table.COUNTRY, sName + " Isles"));
            ESupport.刪國家(iCountryID);
            Assert.False(EShare.查存在(EEnum.Table.COUNTRY, iCountryID));
        }

        [Fact]
        public void Country_UsedByACurrencyIsUsed()
        {
            ESupport.增國家(Db.Unique("Land "));
            int iCountryID = EVar.piCountryID;
            Assert.False(EShare.查已使用(EEnum.Table.COUNTRY, iCountryID));
            EStandard.新貨幣(iCountryID, Db.Unique("L"), "Land Dollar", "cent");
            // A country becomes used once a currency refers to it.
            Assert.True(EShare.查已使用(EEnum.Table.COUNTRY, iCountryID));
        }

        [Fact]
        public void MailServer_AddTakesIdsAbove100()
        {
            string sName = Db.Unique("Mail ");
            ESupport.增電郵伺服器(sName, "smtp.example.com", 2525, true);
            int iMailServerID = EVar.piMailServerID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // The test expects the new mail server to get an ID above 100.
            Assert.True(iMailServerID > 100);
            Assert.True(EShare.查存在(EEnum.Table.MAIL_SERVER, iMailServerID));

            ESupport.刪電郵伺服器(iMailServerID);
            Assert.False(EShare.查存在(EEnum.Table.MAIL_SERVER, iMailServerID));
        }

        [Fact]
        public void Options_KeepOneValuePerKey()
        {
            string sKey = Db.Unique("opt");
            // A key with no stored row returns the built-in default.
            Assert.Equal("dMyy ddd", ESupport.取選擇值(sKey));         // the default before any row
            ESupport.維選擇(sKey, "A");
            ESupport.維選擇(sKey, "B");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // Writing the same key twice keeps one value, and the last write wins.
            Assert.Equal("B", ESupport.取選擇值(sKey));
            // This overload returns the given default, x, for an organization that has no row.
            Assert.Equal("x", ESupport.取選擇值(NVar.ORGANIZATION_ID + 1, sKey, "x"));
        }

        [Fact]
        public void AutoNumber_StoredShapeReplacesTheBuiltIn()
        {
            NVar.ORGANIZATION_ID = FreshOrganization();
            ESupport.讀自動號碼(EEnum.AutoNumber.INVOICE_NO);
            Assert.False(NVar.DATA_READ);
            Assert.Equal("I" + NVar.ORGANIZATION_ID + "000001", EVar.psFirstNo);

            // INV0001 is stored with a prefix length of 3 and a digit length of 4, and these
            // values replace the built-in shape on the next read.
            ESupport.維自動號碼(NVar.ORGANIZATION_ID, "Invoice No", "INV0001", 3, 4);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            Assert.True(ESupport.查自動號碼已設("Invoice No"));
            ESupport.讀自動號碼(EEnum.AutoNumber.INVOICE_NO);
            Assert.True(NVar.DATA_READ);
            Assert.Equal("INV0001", EVar.psFirstNo);
            Assert.Equal(3, EVar.piPrefixLength);
            Assert.Equal(4, EVar.piDigitLength);
        }

        [Fact]
        public void NextNumber_FollowsTheOrganizationsLastOrder()
        {
            NVar.ORGANIZATION_ID = FreshOrganization();
            // With no earlier order for this organization, the given first number comes back
            // unchanged.
            Assert.Equal("P99000001", EShare.取下號碼(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, 1, 6, "P99000001"));

            // The number is P, two digits, then six digits, for example P42123456. The upper bound
            // of 999998 keeps the incremented value within six digits.
            string sLast = "P" + new Random().Next(10, 99) + new Random().Next(100000, 999998);
            EPurchase.新採購訂單指示(Db.NewSupplier(), 0, 0, 0, 0, NVar.ORGANIZATION_ID, sLast, DateTime.Today, 0m, 0m, "",
                0, 0, "", "", "", 0, 0, "", "", "", "", false);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // For P42123456 the expected next number is P42123457: the first three characters stay
            // and the last six are incremented with zero padding.
            string sNext = sLast.Substring(0, 3) + (int.Parse(sLast.Substring(3)) + 1).ToString("000000");
            Assert.Equal(sNext, EShare.取下號碼(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, 1, 6, "P99000001"));
            Assert.Equal(sLast + "a", EShare.取下號碼(EEnum.Table.PURCHASE_ORDER_INSTRUCTION, 2, 6, "P99000001"));  // shape not matched
        }

        [Fact]
        public void NextId_IsOneAboveTheLast()
        {
            // When the table is empty, Math.Max turns −1 into 0, so the expected first ID is 1.
            int iLast = Math.Max(EShare.取最後證(EEnum.Table.COUNTRY), 0);     // -1 for an empty table
            Assert.Equal(iLast + 1, EShare.取下證(EEnum.Table.COUNTRY));
            ESupport.增國家(Db.Unique("Land "));
            // The new country takes the ID that 取下證 predicted.
            Assert.Equal(iLast + 1, EVar.piCountryID);
            Assert.Equal(iLast + 2, EShare.取下證(EEnum.Table.COUNTRY));
        }

        [Fact]
        public void Exists_LooksAtOtherRowsWhenGivenAKey()
        {
            string sName = Db.Unique("Land ");
            ESupport.增國家(sName);
            int iCountryID = EVar.piCountryID;
            Assert.True(EShare.查存在(EEnum.Table.COUNTRY, iCountryID));
            Assert.True(EShare.查存在(EEnum.Table.COUNTRY, 0, sName));           // another row than 0 has the name
            Assert.False(EShare.查存在(EEnum.Table.COUNTRY, iCountryID, sName)); // no row but itself has it
        }
    }
}
