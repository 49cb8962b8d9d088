/*
 * Drives each master's library calls against the test database, mostly in the order add, change,
 * read, delete. SUCCESS is checked after the add, DATA_READ after the read, and EShare.查存在 after
 * the delete. New IDs and read values come back through static EVar fields, so each test copies an
 * ID into a local right after adding it, before another library call can overwrite that field.
 * Material and product are read back from their organization lists instead of through a single-row
 * read.
 */
using System;
using System.Data;
using System.Linq;
using CalvaFen;
using Eagle2CSClass;
using Xunit;

namespace CSharpTests.Eagle2CSClass
{
    /// <summary>Add, correct, read and delete of each master, as the master forms call them.</summary>
    [Collection("Eagle2CSClass")]
    public class MasterTests
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so NVar state is reset before every test.
        /// </summary>
        public MasterTests() { Db.Open(); }

        [Fact]
        public void Customer()
        {
            string sName = Db.Unique("Customer ");
            int iCompanyID = Db.NewCompany(sName);
            EMaster.增客戶(iCompanyID, 0, 0, "Net 30", false);
            int iCustomerID = EVar.piCustomerID;
            // Passing ERROR_MESSAGE as the assert message shows the library's failure text.
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            // The change is not checked directly; the read below shows that the new note was
            // stored.
            EMaster.改客戶(NEnum.COLUMN.NORMAL, iCustomerID, iCompanyID, 0, 0, "Net 60");
            EMaster.讀客戶(iCustomerID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            // Reading a customer also fills EVar.psCompanyName from its company.
            Assert.Equal(sName, EVar.psCompanyName);
            Assert.Equal("Net 60", EVar.ptCustomerNote);
            // The stored organization is the one Db.Open put in NVar.ORGANIZATION_ID.
            Assert.Equal(NVar.ORGANIZATION_ID, EVar.piOrganizationID);

            EMaster.刪客戶(iCustomerID);
            // The delete is confirmed by 查存在 returning false for the ID.
            Assert.False(EShare.查存在(EEnum.Table.CUSTOMER, iCustomerID));
        }

        [Fact]
        public void Supplier()
        {
            string sName = Db.Unique("Supplier ");
            int iCompanyID = Db.NewCompany(sName);
            EMaster.增供應商(iCompanyID, 0, 0, "Ships weekly", false);
            int iSupplierID = EVar.piSupplierID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            EMaster.改供應商(NEnum.COLUMN.NORMAL, iSupplierID, iCompanyID, 0, 0, "Ships daily");
            EMaster.讀供應商(iSupplierID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(sName, EVar.psCompanyName);
            Assert.Equal("Ships daily", EVar.ptSupplierNote);

            EMaster.刪供應商(iSupplierID);
            Assert.False(EShare.查存在(EEnum.Table.SUPPLIER, iSupplierID));
        }

        [Fact]
        public void Company()
        {
            int iCompanyID = Db.NewCompany(Db.Unique("Company "));
            // Kept from NewCompany, so the change reuses the same communication record.
            int iCommunicationID = EVar.piCommunicationID;
            string sName = Db.Unique("Renamed ");
            EMaster.改公司(NEnum.COLUMN.NORMAL, iCompanyID, iCommunicationID, 0, "RC", sName, "Branch 2", "REG-2", "moved");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            EMaster.讀公司(iCompanyID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(sName, EVar.psCompanyName);
            Assert.Equal("Branch 2", EVar.psCompanyBranch);
            Assert.Equal("REG-2", EVar.psRegistrationNo);
            // Comes from the communication record Db.NewCompany added, which the company change
            // left untouched.
            Assert.Equal("1 Harbour Road", EVar.ptMailAddress);

            EMaster.刪公司(iCompanyID);
            Assert.False(EShare.查存在(EEnum.Table.COMPANY, iCompanyID));
        }

        [Fact]
        public void Bank()
        {
            string sName = Db.Unique("Bank ");
            int iCompanyID = Db.NewCompany(sName);
            EMaster.增銀行(iCompanyID, "Main account", false);
            int iBankID = EVar.piBankID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            EMaster.改銀行(NEnum.COLUMN.NORMAL, iBankID, iCompanyID, "Payroll account");
            EMaster.讀銀行(iBankID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(sName, EVar.psCompanyName);
            Assert.Equal("Payroll account", EVar.ptBankNote);

            EMaster.刪銀行(iBankID);
            Assert.False(EShare.查存在(EEnum.Table.BANK, iBankID));
        }

        [Fact]
        public void Person()
        {
            EMaster.增通訊("2 Hill Street", "20000", 0, 0, 0, "", "", "012-3456789", "", "ann@example.com", "2 Hill Street", 0);
            int iCommunicationID = EVar.piCommunicationID;
            string sName = Db.Unique("Ann Lee ");
            EMaster.增人物(iCommunicationID, 0, 0, sName, "Ann", "Lee", Db.Unique("ID"), "", false);
            int iPersonID = EVar.piPersonID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            // Changes the given name and note; the read checks both and the address from the
            // record added above.
            EMaster.改人物(NEnum.COLUMN.NORMAL, iPersonID, iCommunicationID, 0, 0, sName, "Anne", "Lee", "X1", "prefers email");
            EMaster.讀人物(iPersonID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal("Anne", EVar.psGivenName);
            Assert.Equal("prefers email", EVar.ptPersonNote);
            Assert.Equal("2 Hill Street", EVar.ptMailAddress);

            EMaster.刪人物(iPersonID);
            Assert.False(EShare.查存在(EEnum.Table.PERSON, iPersonID));
        }

        [Fact]
        public void Employee()
        {
            EMaster.增通訊("3 Bay Road", "", 0, 0, 0, "", "", "", "", "bob@example.com", "3 Bay Road", 0);
            EMaster.增人物(EVar.piCommunicationID, 0, 0, Db.Unique("Bob Tan "), "Bob", "Tan", Db.Unique("ID"), "", false);
            int iPersonID = EVar.piPersonID;
            string sEmployeeNo = Db.Unique("E");
            EMaster.增員工(iPersonID, sEmployeeNo, new DateTime(1990, 5, 1), new DateTime(2020, 1, 2), DateTime.Today, "Mary", "Mary Tan", "", false, Db.Image, Db.Image);
            int iEmployeeID = EVar.piEmployeeID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            EMaster.改員工(iEmployeeID, iPersonID, new DateTime(1990, 5, 1), new DateTime(2021, 3, 4), DateTime.Today, "Joe", "Joe Tan", "night shift", false, Db.Image, Db.Image);
            EMaster.讀員工(iEmployeeID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            // The read overwrites piPersonID, so comparing it with the local checks which person
            // the stored employee points to.
            Assert.Equal(iPersonID, EVar.piPersonID);
            // The employee number is not passed to 改員工, so it keeps the value set at the add.
            Assert.Equal(sEmployeeNo, EVar.psEmployeeNo);
            // The second date given to the change.
            Assert.Equal(new DateTime(2021, 3, 4), EVar.pyDateJoin);
            Assert.Equal("night shift", EVar.ptEmployeeNote);
            // Assert.Equal compares byte arrays element by element.
            Assert.Equal(Db.Image, EVar.pgSignature);

            EMaster.刪員工(iEmployeeID);
            Assert.False(EShare.查存在(EEnum.Table.EMPLOYEE, iEmployeeID));
        }

        [Fact]
        public void Item()
        {
            int iItemID = Db.NewItem();
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            string s = Db.Unique("J");
            // Only the name, the specification and the photo are read back below.
            EMaster.改項目(NEnum.COLUMN.NORMAL, iItemID, 0, 0, s, "Item " + s, s, false, s, "red", "10 cm", "fragile", Db.Image);

            EMaster.讀項目(iItemID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal("Item " + s, EVar.psItemName);
            Assert.Equal("10 cm", EVar.ptItemSpecification);
            Assert.Equal(Db.Image, EVar.pgItemPhoto);

            EMaster.刪項目(iItemID);
            Assert.False(EShare.查存在(EEnum.Table.ITEM, iItemID));
        }

        [Fact]
        public void Material()
        {
            int iItemID = Db.NewItem();
            EMaster.增材料(iItemID, NVar.ORGANIZATION_ID, 5, "from stock", false);
            int iMaterialID = EVar.piMaterialID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            EMaster.改材料(iMaterialID, iItemID, NVar.ORGANIZATION_ID, 9, "to order", false);
            // The organization's list from 選材料 is filtered by MaterialID, and Single requires
            // exactly one matching row.
            DataRow dr = EMaster.選材料(NVar.ORGANIZATION_ID).Tables[0].Select("MaterialID=" + iMaterialID).Single();
            // Convert.ToInt32 accepts whichever integer type the column comes back as.
            Assert.Equal(9, Convert.ToInt32(dr["LeadTime"]));
            Assert.Equal("to order", dr["MaterialNote"]);

            EMaster.刪材料(iMaterialID);
            Assert.False(EShare.查存在(EEnum.Table.MATERIAL, iMaterialID));
        }

        [Fact]
        public void Product()
        {
            int iItemID = Db.NewItem();
            EMaster.增產品(iItemID, NVar.ORGANIZATION_ID, 3, "made here", false);
            int iProductID = EVar.piProductID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            EMaster.改產品(iProductID, iItemID, NVar.ORGANIZATION_ID, 4, "made to order", false);
            // Same list-and-filter read as for material, here by ProductID.
            DataRow dr = EMaster.選產品(NVar.ORGANIZATION_ID).Tables[0].Select("ProductID=" + iProductID).Single();
            Assert.Equal(4, Convert.ToInt32(dr["ProduceTime"]));
            Assert.Equal("made to order", dr["ProductNote"]);

            EMaster.刪產品(iProductID);
            Assert.False(EShare.查存在(EEnum.Table.PRODUCT, iProductID));
        }

        [Fact]
        public void ProductPages_RemovedForTheOrganizationOnly()
        {
            // The first page is made under organization 1, which Db.Open set.
            ESubMaster.增產品網頁(Db.NewProduct(), true);
            int iKeptPageID = EVar.piProductPageID;
            // A random organization from 1001 to 899999; NewProduct below creates its product
            // under it.
            NVar.ORGANIZATION_ID = 1000 + new Random().Next(1, 899000);
            ESubMaster.增產品網頁(Db.NewProduct(), true);
            int iPageID = EVar.piProductPageID;

            // Removing pages for the current organization must take the second page and leave the
            // first. ORGANIZATION_ID stays switched until the next Db.Open.
            EShare.除資料(EEnum.Table.PRODUCT_PAGE, NVar.ORGANIZATION_ID);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            Assert.False(EShare.查存在(EEnum.Table.PRODUCT_PAGE, iPageID));
            Assert.True(EShare.查存在(EEnum.Table.PRODUCT_PAGE, iKeptPageID));
        }

        [Fact]
        public void Document()
        {
            // Next report ID: for example, a highest ID of 12 gives 13, and a result below 0 is
            // raised to 0, giving 1.
            int iReportID = Math.Max(NSQL.取算整數("SELECT max(ReportID) FROM Report", "Report"), 0) + 1;
            ESystem.增報告(iReportID, 0, Db.Unique("Report "), Db.Unique("rpt") + ".rpt");
            string sName = Db.Unique("Letter ");
            EMaster.增文件(iReportID, sName, Db.Image, Db.Image);
            int iDocumentID = EVar.piDocumentID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            // A back image different from Db.Image, so reading it back proves the change was
            // stored.
            byte[] gBack = { 9, 8, 7 };
            EMaster.改文件(iDocumentID, iReportID, sName + " B", Db.Image, gBack, false);
            EMaster.讀文件(iDocumentID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(sName + " B", EVar.psDocumentName);
            Assert.Equal(gBack, EVar.pgDocumentImageBack);

            EMaster.刪文件(iDocumentID);
            Assert.False(EShare.查存在(EEnum.Table.DOCUMENT, iDocumentID));
        }
    }
}
