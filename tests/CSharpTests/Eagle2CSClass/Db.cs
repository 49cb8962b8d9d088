using System;
using CalvaFen;
using Eagle2CSClass;

namespace CSharpTests.Eagle2CSClass
{
    /// <summary>
    /// Connects the library as a caller does (NVar.讀設資料庫登入, CONNECTION_STRING, ORGANIZATION_ID) to the
    /// Eagle2 database on the SQL Server stand-in (stubs/SqlServer, <computer>\NEBULA08; EAGLE2_CONNECTION
    /// overrides), and makes the few rows most jobs start from. Names carry a run stamp, so reruns on the same
    /// database never meet an "existed" check.
    /// </summary>
    internal static class Db
    {
        private static int iSerial;
        private static readonly string sRun = (DateTime.UtcNow.Ticks / TimeSpan.TicksPerSecond % 1000000).ToString("x5");

        internal static void Open()
        {
            NVar.IS_WINFORM = false;    // NSQL then reports a failure in NVar.ERROR_MESSAGE, without a dialog
            NVar.ERROR_MESSAGE = null;
            NVar.DATABASE_NAME = "Eagle2";
            NVar.讀設資料庫登入(NEnum.DB_ENGINE.SQLServer);
            NVar.CONNECTION_STRING = Environment.GetEnvironmentVariable("EAGLE2_CONNECTION")
                ?? "Server=" + Environment.MachineName + "\\NEBULA08; DataBase =Eagle2; User ID=sa; Password=" + NVar.SA_PASSWORD + "; ";
            NVar.ORGANIZATION_ID = 1;
        }

        /// <summary>A short text no earlier run has used, e.g. "T3f2a1-4".</summary>
        internal static string Unique(string sPrefix)
        {
            return sPrefix + sRun + "-" + (++iSerial);
        }

        internal static readonly byte[] Image = { 0x89, 0x50, 0x4E, 0x47, 1, 2, 3 };

        internal static int NewCompany(string sName)
        {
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
            EMaster.增項目(NEnum.COLUMN.NORMAL, 0, 0, s, "Item " + s, s, bIntangible, s, "", "", "", Image);
            return EVar.piItemID;
        }

        internal static int NewSupplier()
        {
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
            ESubMaster.增材料成本(EVar.piQuoteID, iMaterialID, iCurrencyID, mCost, 0m, 0m, 1m, 0m, 7, "");
            return EVar.piCostID;
        }

        /// <summary>An offer to the customer with one unit price of the product.</summary>
        internal static int NewPrice(int iCustomerID, int iProductID, int iCurrencyID, decimal mPrice)
        {
            ESubMaster.新產品出價(iCustomerID, 0, 0, 0, 0, NVar.ORGANIZATION_ID, Unique("F"), DateTime.Today, 0, "", 0m, 0m, "");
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
