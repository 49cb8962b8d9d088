/*
 * Tests calculation and lookup routines that run without opening a database: line totals,
 * translation from an in-memory table, and product naming from the configuration table. There is
 * no constructor, so Db.Open is never called. The translation and product-name tests replace
 * static tables in NVar and put the original back in finally, because other tests in the
 * collection read the same fields.
 */
using System.Collections;
using System.Data;
using CalvaFen;
using Eagle2CSClass;
using Xunit;

namespace CSharpTests.Eagle2CSClass
{
    /// <summary>The rules 003 computes without a database: line totals, translation, product name.</summary>
    [Collection("Eagle2CSClass")]
    public class RuleTests
    {
        [Fact]
        public void LineTotals_ApplyChargeDiscountTaxAndSurcharge()
        {
            // Goods carry the charge on price and fee; services on the price only.
            Assert.Equal(39.6m, EShare.算項目_稅前小計(10m, 2m, 0.1m, 3m));
            // The arguments are price 10, fee 2, charge 0.1 and quantity 3. Goods give (10 + 2) ×
            // 1.1 × 3 = 39.6, and a service gives (10 × 1.1 + 2) × 3 = 39.
            Assert.Equal(39.0m, EShare.算項目_稅前小計(10m, 2m, 0.1m, 3m, EEnum.TaxType.SERVICE));
            // The discount is passed as −0.1, so 39.6 × 0.9 = 35.64. With tax 0.06 and surcharge
            // 0.04 this becomes 35.64 × 1.1 = 39.204.
            Assert.Equal(39.204m, EShare.算項目_稅後折扣小計(10m, 2m, 0.1m, 3m, -0.1m, 0.06m, 0.04m));
            // The last argument, 5, is added to the discounted amount after tax: 39.204 + 5 =
            // 44.204. The next overload gives the same result when it starts from the subtotal
            // 39.6.
            Assert.Equal(44.204m, EShare.算項目_稅後總額(10m, 2m, 0.1m, 3m, -0.1m, 0.06m, 0.04m, 5m));
            Assert.Equal(44.204m, EShare.算項目_稅後總額(39.6m, -0.1m, 0.06m, 0.04m, 5m));
            // With no tax, 50 × (1 − 0.2) = 40.
            Assert.Equal(40.0m, EShare.算項目_稅後總額(50m, -0.2m, 0m));
            Assert.True(NVar.DATA_READ);
        }

        [Fact]
        public void LineTotals_NegativeQuantityGivesZeroAndNoData()
        {
            // A negative quantity returns 0 and clears NVar.DATA_READ instead of giving a negative
            // total.
            Assert.Equal(0m, EShare.算項目_稅前小計(10m, 2m, 0.1m, -1m));
            Assert.False(NVar.DATA_READ);
        }

        [Fact]
        public void Translation_ReplacesWordsSentencesAndShortForms()
        {
            // The translation routines read these three columns by name.
            DataTable dt = new DataTable();
            dt.Columns.Add("DefaultText");
            dt.Columns.Add("UserText");
            dt.Columns.Add("ShortForm");
            dt.Rows.Add("Customer", "Client", "Cl.");
            dt.Rows.Add("Add", "New", "");
            DataTable keep = NVar.TRANSLATE_DATATABLE;
            NVar.TRANSLATE_DATATABLE = dt;
            try
            {
                // Each DefaultText found inside the sentence is replaced by its UserText.
                Assert.Equal("New Client", ESystem.譯句子("Add Customer"));
                Assert.Equal("Client", ESystem.譯整段句子("Customer"));
                Assert.Equal("Add Customer", ESystem.譯整段句子("Add Customer"));   // whole sentences only
                // ShortForm replaces a text when it is not blank. The Add row has a blank
                // ShortForm, so its UserText is used instead.
                Assert.Equal("New Cl.", ESystem.譯縮寫("Add Customer"));             // blank short form falls back
                NVar.TRANSLATE_DATATABLE = null;
                Assert.Equal("Add Customer", ESystem.譯句子("Add Customer"));        // nothing loaded
            }
            finally
            {
                NVar.TRANSLATE_DATATABLE = keep;
            }
        }

        [Theory]
        [InlineData("InventoryLic", null, null, "NBL Inventory 2", true)]
        [InlineData("InventoryLic", "FinanceToolLic", "ContactLic", "NBL Inventory Suite 2", false)]
        [InlineData("PurchasingLic", "InvoicingLic", null, "NBL Business Suite 2", false)]
        public void ProductName_FollowsTheLicensedModules(string lic1, string lic2, string lic3, string name, bool single)
        {
            Hashtable keep = NVar.CONFIG_HASHTABLE;
            // The test starts from an empty table, so only the licences set below are present.
            NVar.CONFIG_HASHTABLE = new Hashtable();
            try
            {
                foreach (string lic in new[] { lic1, lic2, lic3 })
                    if (lic != null) NVar.CONFIG_HASHTABLE[lic] = "True";
                Assert.Equal(name, ESystem.取程式名稱());
                Assert.Equal(single, ESystem.查是單模組(NVar.CONFIG_HASHTABLE));
                // 查是單模組 writes its result back as text under the key Single Module.
                Assert.Equal(single.ToString(), NVar.CONFIG_HASHTABLE["Single Module"]);
            }
            finally
            {
                NVar.CONFIG_HASHTABLE = keep;
            }
        }
    }
}
