/*
 * Tests login, user rights, translation storage, device trial data and database-version routines.
 * NewUser builds a user through a chain of calls, each using the ID the previous one left in EVar.
 * Tests that change process-wide state put it back in finally: the translation table, the database
 * version and the current directory. NVar.ORGANIZATION_ID is set to a random value in one test and
 * left that way.
 */
using System;
using System.Data;
using System.IO;
using CalvaFen;
using Eagle2CSClass;
using Xunit;

namespace CSharpTests.Eagle2CSClass
{
    /// <summary>Login check, user rights, translation, device data and the database version.</summary>
    [Collection("Eagle2CSClass")]
    public class SystemTests
    {
        /// <summary>
        /// Runs before every test because xUnit creates a new instance for each one.
        /// </summary>
        public SystemTests() { Db.Open(); }

        /// <summary>
        /// The order of calls matters: 增人物 takes EVar.piCommunicationID from 增通訊, and the later
        /// calls use the person ID saved from 增人物. The returned person has a username, a password,
        /// today's login date and a rights row with every level set to 1 for the current
        /// organization.
        /// </summary>
        private static int NewUser(string sUserName, string sPassword)
        {
            EMaster.增通訊("4 Quay", "", 0, 0, 0, "", "", "", "", "user@example.com", "4 Quay", 0);
            EMaster.增人物(EVar.piCommunicationID, 0, 0, Db.Unique("User "), "U", "Ser", Db.Unique("ID"), "", false);
            int iPersonID = EVar.piPersonID;
            EMaster.增員工(iPersonID, Db.Unique("E"), new DateTime(1985, 1, 1), new DateTime(2015, 1, 1), DateTime.Today, "", "", "", false, Db.Image, Db.Image);
            EMaster.改人物_用戶名密碼(iPersonID, sUserName, sPassword, true, false);
            EMaster.改人物_登入日(iPersonID);
            ESubMaster.維用戶權限(iPersonID, NVar.ORGANIZATION_ID, 1, 1, 1, 1, 1, 1, false);
            return iPersonID;
        }

        [Fact]
        public void Login_NeedsTheRightPassword()
        {
            string sUserName = Db.Unique("user");
            int iPersonID = NewUser(sUserName, "s3cret");

            EMaster.讀用戶登入(sUserName, "wrong");
            Assert.False(NVar.DATA_READ);
            // A wrong password clears DATA_READ and resets EVar.piPersonID to 0, so no earlier
            // person stays loaded.
            Assert.Equal(0, EVar.piPersonID);

            EMaster.讀用戶登入(sUserName, "s3cret");
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(iPersonID, EVar.piPersonID);
            Assert.Equal(NVar.ORGANIZATION_ID, EVar.piOrganizationID);
            Assert.True(EVar.pbPersonnelDept);
            // The last login date is today because NewUser called 改人物_登入日.
            Assert.Equal(DateTime.Today, EVar.pyLastLoginDate);
            Assert.Equal(iPersonID, EMaster.取用戶人物證(sUserName));
        }

        [Fact]
        public void Rights_KeepOneRowPerUser()
        {
            int iPersonID = NewUser(Db.Unique("user"), "pw");
            // A second write for the same person replaces the row NewUser made instead of adding
            // another one.
            ESubMaster.維用戶權限(iPersonID, NVar.ORGANIZATION_ID, 2, 0, 3, 0, 1, 0, true);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            ESubMaster.讀用戶權限(iPersonID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            // The values read back are the ones from the second write, not the 1s written by
            // NewUser.
            Assert.Equal(2, EVar.palPurchasing);
            Assert.Equal(3, EVar.palInventory);
            Assert.Equal(0, EVar.palContact);
            // The final true argument of 維用戶權限 is what 取用戶全球權限 reports. After the rights row is
            // deleted it reports false.
            Assert.True(ESubMaster.取用戶全球權限(iPersonID));
            ESubMaster.刪用戶權限(iPersonID);
            Assert.False(ESubMaster.取用戶全球權限(iPersonID));
        }

        [Fact]
        public void Translation_LongestTextIsReplacedFirst()
        {
            // Sets the current organization to a random value between 1001 and 899999.
            NVar.ORGANIZATION_ID = 1000 + new Random().Next(1, 899000);
            ESystem.維翻譯(NVar.ORGANIZATION_ID, "lblCustomer", "Customer", "Client", "Cl.");
            ESystem.維翻譯(NVar.ORGANIZATION_ID, "lblCustomerName", "Customer Name", "Name of Client", "");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            ESystem.讀翻譯(NVar.ORGANIZATION_ID, "lblCustomer");
            Assert.Equal("Client", EVar.psUserText);

            DataTable dt = ESystem.選翻譯();
            // 選翻譯 returns the rows with the longer DefaultText first.
            Assert.Equal("Customer Name", dt.Rows[0]["DefaultText"]);
            NVar.TRANSLATE_DATATABLE = dt;
            try
            {
                // Customer Name is replaced before Customer, so it becomes Name of Client rather
                // than Client Name. The Customer that remains then becomes Client.
                Assert.Equal("Name of Client for Client", ESystem.譯句子("Customer Name for Customer"));
            }
            finally
            {
                // This resets the table to null instead of restoring an earlier value.
                NVar.TRANSLATE_DATATABLE = null;
            }
        }

        [Fact]
        public void Translation_IsKeptForTheOrganizationGiven()
        {
            string sControlName = Db.Unique("lblTerms");
            ESystem.維翻譯(NVar.ORGANIZATION_ID + 1, sControlName, "Terms", "Conditions", "");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            ESystem.讀翻譯(NVar.ORGANIZATION_ID, sControlName);
            // The row is stored under the next organization ID, so reading it under the current
            // organization finds nothing.
            Assert.False(NVar.DATA_READ);
            ESystem.讀翻譯(NVar.ORGANIZATION_ID + 1, sControlName);
            Assert.Equal("Conditions", EVar.psUserText);
            // 取翻譯_標準 returns the DefaultText, not the UserText.
            Assert.Equal("Terms", ESystem.取翻譯_標準(NVar.ORGANIZATION_ID + 1, sControlName));
            ESystem.刪翻譯(NVar.ORGANIZATION_ID + 1, sControlName);
            ESystem.讀翻譯(NVar.ORGANIZATION_ID + 1, sControlName);
            Assert.False(NVar.DATA_READ);
        }

        [Fact]
        public void Device_TrialExpiresUnlessTheDateIsAfterToday()
        {
            string sUUID = Db.Unique("uuid-");
            ESystem.維設備(sUUID, "MB1", "DR1", "CPU1", DateTime.Today.AddDays(30), DateTime.Today);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            ESystem.讀設備(sUUID, "MB1", "DR1", "CPU1");
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(DateTime.Today.AddDays(30), EVar.pyTrialExpiryDate);
            // A trial that ends 30 days from now is not expired.
            Assert.False(EVar.pbTrialExpired);
            int iDeviceID = EVar.piDeviceID;

            // The same four device identifiers update the same row, so the device ID stays the
            // same. An expiry date of today counts as expired.
            ESystem.維設備(sUUID, "MB1", "DR1", "CPU1", DateTime.Today, DateTime.Today);
            ESystem.讀設備(sUUID, "MB1", "DR1", "CPU1");
            Assert.Equal(iDeviceID, EVar.piDeviceID);
            Assert.True(EVar.pbTrialExpired);
        }

        [Fact]
        public void DbVersion_ReadsWhatWasWritten()
        {
            string sKept = ESystem.取資料庫版本();
            // The finally block restores the current version from these parts. This assumes it has
            // three dot-separated integers.
            string[] a = sKept.Split('.');
            try
            {
                ESupport.改資料庫版本(3, 4, 5);
                Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
                Assert.Equal("3.4.5", ESystem.取資料庫版本());
                Assert.Equal("3.4.5", ESupport.取資料庫版本());
                // Version 3.4.5 reads back as the number 345.
                Assert.Equal(345, ESupport.取資料庫版本值());
            }
            finally
            {
                ESystem.改資料庫版本(int.Parse(a[0]), int.Parse(a[1]), int.Parse(a[2]));
            }
        }

        [Fact]
        public void DbUpdate_To210SetsTheVersionAndLogsIt()
        {
            string sKeptDirectory = Environment.CurrentDirectory;
            string[] a = ESystem.取資料庫版本().Split('.');
            string sDirectory = Path.Combine(Path.GetTempPath(), Db.Unique("eagle2-setup-"));
            Directory.CreateDirectory(sDirectory);
            // The file is written first so the update has an existing log to add to.
            File.WriteAllText(Path.Combine(sDirectory, "SetupLog.txt"), "Setup");   // the program's own log, read first
            // Changing the current directory makes the relative path SetupLog.txt point into the
            // temporary directory.
            Environment.CurrentDirectory = sDirectory;
            try
            {
                ESystem.改資料庫版本(2, 0, 2);
                // The version is first set to 2.0.2 so that the update to 2.1.0 starts below its
                // target.
                ESystem.更新資料庫("2.1.0");
                Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
                Assert.Equal("2.1.0", ESystem.取資料庫版本());
                Assert.Contains("Update to 2.1.0 : Success", File.ReadAllText("SetupLog.txt"));
            }
            finally
            {
                // The current directory is changed back before the directory is deleted, and then
                // the original database version is restored.
                Environment.CurrentDirectory = sKeptDirectory;
                Directory.Delete(sDirectory, true);
                ESystem.改資料庫版本(int.Parse(a[0]), int.Parse(a[1]), int.Parse(a[2]));
            }
        }
    }
}
