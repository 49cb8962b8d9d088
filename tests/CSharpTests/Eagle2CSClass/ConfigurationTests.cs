using System;
using System.Collections;
using System.IO;
using CalvaFen;
using Eagle2CSClass;
using Xunit;

namespace CSharpTests.Eagle2CSClass
{
    /// <summary>The configuration 003 builds for a new installation, and the error log its failed statements leave.</summary>
    [Collection("Eagle2CSClass")]
    public class ConfigurationTests : IDisposable
    {
        private readonly string dirTemp = Path.Combine(Path.GetTempPath(), Db.Unique("eagle2-log-"));
        private readonly string dirKept = Environment.CurrentDirectory;
        private readonly string dirKeptData = NVar.DIRECTORY_APPLICATION_DATA;

        public ConfigurationTests() { Db.Open(); }

        public void Dispose()
        {
            Environment.CurrentDirectory = dirKept;
            NVar.DIRECTORY_APPLICATION_DATA = dirKeptData;
            if (Directory.Exists(dirTemp)) Directory.Delete(dirTemp, true);
        }

        [Fact]
        public void Configuration_StartsTheDeviceTrial()
        {
            Hashtable keep = NVar.CONFIG_HASHTABLE;
            NVar.CONFIG_HASHTABLE = new Hashtable();
            try
            {
                ESystem.創散列表_結構();
                Assert.Equal("Trial", NVar.CONFIG_HASHTABLE["License"]);
                Assert.Equal(DateTime.Today.AddDays(30).ToString("yyy-MM-dd"), NVar.CONFIG_HASHTABLE["Trial Expiry Date"]);
                Assert.Equal("False", NVar.CONFIG_HASHTABLE["Database Engine Installed"]);
                // The device the trial is kept for: the machine id stands for the product UUID where WMI is missing.
                if (File.Exists("/etc/machine-id")) Assert.Equal(File.ReadAllText("/etc/machine-id").Trim(), NVar.CONFIG_HASHTABLE["UUID"]);
                Assert.Equal("", NVar.CONFIG_HASHTABLE["MoBo Serial Number"]);
            }
            finally
            {
                NVar.CONFIG_HASHTABLE = keep;
            }
        }

        [Fact]
        public void FailedStatement_KeepsItsErrorAndLogsIt()
        {
            // 003's callers set no application data folder: the log goes under the working folder.
            Directory.CreateDirectory(dirTemp);
            Environment.CurrentDirectory = dirTemp;
            NVar.DIRECTORY_APPLICATION_DATA = null;

            NSQL.寫("INSERT INTO NoSuchTable VALUES (1)", "Add Nothing");
            Assert.False(NVar.SUCCESS);
            Assert.StartsWith("Add Nothing: ", NVar.ERROR_MESSAGE);
            // A failed picture insert logs its error and leaves the caller's message as it was.
            EShare.寫_含圖像(EEnum.Table.ITEM, "INSERT INTO NoSuchTable (ItemPhoto) VALUES (@ItemPhoto)", "Add Picture", Db.Image, ePopMessage: NEnum.POP.LOG);
            Assert.StartsWith("Add Nothing: ", NVar.ERROR_MESSAGE);

            string sLog = File.ReadAllText(Assert.Single(Directory.GetFiles(Path.Combine(dirTemp, "Error"), "ErrorLog*.txt")));
            Assert.Contains(" | Add Nothing | ", sLog);
            Assert.Contains(" | Add Picture | ", sLog);
        }
    }
}
