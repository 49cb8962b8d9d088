/*
 * Tests currency, exchange-rate, transaction, voucher and cheque-number routines against the
 * database. Each test calls a static routine and then reads the outcome from shared static state:
 * NVar.SUCCESS, NVar.DATA_READ and NVar.ERROR_MESSAGE give the status, and EVar fields hold the
 * IDs and values last written or read. A later call overwrites that state, so each assertion must
 * come right after the call it checks. The Collection attribute puts these classes in one xUnit
 * collection, so their tests run one after another.
 */
using System;
using CalvaFen;
using Eagle2CSClass;
using Xunit;

namespace CSharpTests.Eagle2CSClass
{
    /// <summary>Currency and exchange rates, transactions, vouchers, account balance and cheque numbers.</summary>
    [Collection("Eagle2CSClass")]
    public class MoneyTests
    {
        /// <summary>
        /// xUnit creates a new instance for every test, so Db.Open runs before each test.
        /// </summary>
        public MoneyTests() { Db.Open(); }

        /// <summary>
        /// Returns the account ID that 增戶口 leaves in EVar.piAccountID, so nothing may run between
        /// that call and the return.
        /// </summary>
        private static int NewAccount()
        {
            // One unique string serves as the account number, as part of the name and as a third
            // code argument.
            string sNo = Db.Unique("AC");
            ESubMaster.增戶口(0, Db.NewCompany(Db.Unique("Bank ")), Db.NewCurrency(), 0, 0, NVar.ORGANIZATION_ID, sNo, "Current " + sNo, sNo, "", "", "", true);
            return EVar.piAccountID;
        }

        [Fact]
        public void Currency_NewAndRead()
        {
            string sSymbol = Db.Unique("R");
            EStandard.新貨幣(0, sSymbol, "Ringgit", "sen");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            EStandard.讀貨幣(EVar.piCurrencyID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(sSymbol, EVar.psSymbol);
            Assert.Equal("sen", EVar.psSmallerUnit);
        }

        [Fact]
        public void ExchangeRate_NewPeriodEndsThePreviousOne()
        {
            int iCurrencyID = Db.NewCurrency();
            // The second rate for the same currency starts later, and the test expects it to close
            // the first rate's period.
            EStandard.增兌換(iCurrencyID, 2m, new DateTime(2024, 1, 1));
            EStandard.增兌換(iCurrencyID, 4m, new DateTime(2024, 7, 1));
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            EStandard.讀兌換(EEnum.Row.First, iCurrencyID);
            // The first row's end date is the day before the second rate starts, and pbOldRate
            // marks that row as superseded.
            Assert.Equal(new DateTime(2024, 6, 30), EVar.pyRateWETill);
            Assert.True(EVar.pbOldRate);
            EStandard.讀兌換(EEnum.Row.Last, iCurrencyID);
            Assert.Equal(4m, EVar.pdExchangeRate);
            Assert.False(EVar.pbOldRate);
            // A date inside the first period gives 2 and a date after the second start gives 4,
            // while 取兌換率 without a date gives the latest rate, 4.
            Assert.Equal(2m, EStandard.取日期之兌換率(iCurrencyID, new DateTime(2024, 3, 1)));
            Assert.Equal(4m, EStandard.取日期之兌換率(iCurrencyID, new DateTime(2024, 8, 1)));
            Assert.Equal(4m, EStandard.取兌換率(iCurrencyID));
        }

        [Fact]
        public void ExchangeRate_IsStoredWhateverTheDecimalSeparator()
        {
            int iCurrencyID = Db.NewCurrency();
            var ciThread = System.Threading.Thread.CurrentThread.CurrentCulture;
            // In the de-DE culture the comma is the decimal separator. The finally block restores
            // the thread's culture so later tests on this thread are not affected.
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
            try { EStandard.增兌換(iCurrencyID, 1.25m, new DateTime(2024, 1, 1)); }
            finally { System.Threading.Thread.CurrentThread.CurrentCulture = ciThread; }
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // The test expects 1.25 back unchanged even though it was written under a
            // comma-decimal culture.
            Assert.Equal(1.25m, EStandard.取兌換率(iCurrencyID));
        }

        [Fact]
        public void Conversion_UsesBothRatesOfTheDay()
        {
            int iFrom = Db.NewCurrency(), iTo = Db.NewCurrency();
            EStandard.增兌換(iFrom, 4m, new DateTime(2024, 1, 1));
            EStandard.增兌換(iTo, 8m, new DateTime(2024, 1, 1));
            // With rates 4 and 8, converting 10 gives 10 × 4 ÷ 8 = 5, and the factor for the day
            // is 4 ÷ 8 = 0.5.
            Assert.Equal(5m, EStandard.算日期之貨幣兌換(iFrom, 10m, iTo, new DateTime(2024, 8, 1)));
            Assert.Equal(0.5m, EStandard.算日期之貨幣兌換率(iFrom, iTo, new DateTime(2024, 8, 1)));
        }

        [Fact]
        public void Transactions_AccountBalanceIsCreditLessDebit()
        {
            int iAccountID = NewAccount();
            // The deposit puts 500 in the third and fifth amounts, and the fee puts 120 in the
            // first and third.
            ECommon.增交易(iAccountID, 0, 0, 0, DateTime.Today, "T1", "Deposit", 0m, 500m, 0m, 500m, "", false);
            ECommon.增交易(iAccountID, 0, 0, 0, DateTime.Today, "T2", "Bank fee", 120m, 0m, 120m, 0m, "", false);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // EVar.piTransactID now holds the fee, the last transaction added, so its amount is
            // 120. The balance is 500 − 120 = 380.
            Assert.Equal(120m, ECommon.算交易款額(EVar.piTransactID));
            Assert.Equal(380m, ECommon.算戶口結存(iAccountID));
        }

        [Fact]
        public void Voucher_AddAndRead()
        {
            int iAccountID = NewAccount();
            ECommon.增交易(iAccountID, 0, 0, 0, DateTime.Today, "T1", "Rent", 900m, 0m, 900m, 0m, "", false);
            int iTransactID = EVar.piTransactID;
            string sVoucherNo = Db.Unique("PV");
            ECommon.增憑單(iTransactID, 0, NVar.ORGANIZATION_ID, DateTime.Today, sVoucherNo, 0, "Ann", "Landlord", "9 Main St", "May rent", false);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            ECommon.讀憑單(EVar.piVoucherID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(iTransactID, EVar.piTransactID);
            Assert.Equal(sVoucherNo, EVar.psVoucherNo);
            Assert.Equal("Landlord", EVar.psVoucherTo);
            // Once a voucher is attached, the transaction counts as vouchered and as used.
            Assert.True(ECommon.查交易_已憑單(iTransactID));
            Assert.True(EShare.查已使用(EEnum.Table.TRANSACT, iTransactID));
        }

        [Fact]
        public void ChequeNumbers_FollowTheLastChequeOut()
        {
            int iAccountID = NewAccount();
            // An account with no cheques yet starts at 000001.
            Assert.Equal("000001", ECommon.取下支票號碼(iAccountID));
            ECommon.維支票交易(iAccountID, 0, 0, 0, DateTime.Today, "0999", "Cheque to supplier", 50m, 0m, "", true);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // The next number increments the last cheque number and keeps its width: 0999 + 1
            // gives 1000.
            Assert.Equal("1000", ECommon.取下支票號碼(iAccountID));
            Assert.Equal(EVar.piTransactID, ECommon.取最後支票交易證(iAccountID));
        }
    }
}
