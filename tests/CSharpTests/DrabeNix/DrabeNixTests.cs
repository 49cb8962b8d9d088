/*
 * Tests DrabeNix's static helpers. Several of them report their outcome through shared NVar flags
 * (DATA_READ, SUCCESS, ERROR_MESSAGE), so each test sets the NVar switches it relies on, calls the
 * helper and then reads those flags or the return value. Every test instance gets its own uniquely
 * named temp folder, which serves as the web folder and as the target for files. Dispose deletes
 * that folder with everything written into it. Being in the xUnit "NVar" collection keeps these
 * tests from running in parallel with others in that collection.
 */
using System;
using System.Data;
using System.IO;
using DrabeNix;
using Xunit;
using NVar = CalvaFen.NVar;

namespace CSharpTests.DrabeNix
{
    /// <summary>DrabeNix's own jobs: Task.xml switches, PAD files, system queries, web addresses.</summary>
    [Collection("NVar")]
    public class DrabeNixTests : IDisposable
    {
        /// <summary>
        /// Ends with a directory separator because the tests build paths by plain concatenation, as
        /// in dirWeb + "Bin". The GUID gives each test instance a different folder.
        /// </summary>
        private readonly string dirWeb = Path.Combine(Path.GetTempPath(), "dntest-" + Guid.NewGuid().ToString("N")) + Path.DirectorySeparatorChar;

        public DrabeNixTests()
        {
            Directory.CreateDirectory(dirWeb);
            // Reset for every test, because ErrorLog_IsWrittenInTheErrorFolder sets it to true and
            // would leave it on if its logging call threw before its own reset.
            NVar.IS_WINFORM = false;
        }

        public void Dispose()
        {
            // Recursive, so the Bin and Error subfolders and every file a test wrote go with it.
            Directory.Delete(dirWeb, true);
        }

        [Fact]
        public void TaskXml_SetsTheTaskSwitches()
        {
            // NSupport reads <web folder>Bin\Task.xml, which Mono resolves to Bin/Task.xml.
            Directory.CreateDirectory(dirWeb + "Bin");
            // Three tasks: 1 has TaskSet false and a detail, 6 has TaskSet true and a detail, and
            // 8 has no TaskSet at all. The asserts below expect task 1's detail to be kept and
            // task 6's detail to come back empty.
            File.WriteAllText(Path.Combine(dirWeb, "Bin", "Task.xml"),
                "<Tasks><Task><TaskID>1</TaskID><TaskSet>false</TaskSet><TaskDetail>Upgrading</TaskDetail></Task>" +
                "<Task><TaskID>6</TaskID><TaskSet>true</TaskSet><TaskDetail>ignored</TaskDetail></Task>" +
                "<Task><TaskID>8</TaskID></Task></Tasks>");
            // These two settings point NSupport at the temp folder as the local web folder.
            NVar.IS_LOCAL_SERVER = true;
            NVar.DIRECTORY_LOCAL_WEB = dirWeb;
            // Starts false, so a true after the read can only come from task 8.
            NVar.TASK_HIDE_AFFILIATE = false;

            NSupport.讀工作();

            // Passing ERROR_MESSAGE as the assert message shows the reason when the read fails.
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.False(NVar.TASK_SERVER_ACTIVE);
            Assert.Equal("Upgrading", NVar.TASK_SERVER_ACTIVE_DETAIL);   // the reason is kept while switched off
            Assert.True(NVar.TASK_DISABLE_SUBMIT);
            Assert.Equal("", NVar.TASK_DISABLE_SUBMIT_DETAIL);
            Assert.True(NVar.TASK_HIDE_AFFILIATE);                        // no TaskSet reads as true for task 8

            // A second reader loads the same file into NVar.DATASET_TASK. The count of 3 shows
            // that task 8 is kept as a row even though it has no TaskSet.
            NSupport.開工作XML至數據集();
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            Assert.Equal(3, NVar.DATASET_TASK.Tables[0].Rows.Count);
        }

        [Fact]
        public void PadFile_FillsTheRecordAndFlagsGaps()
        {
            DataSet ds = new DataSet();
            // The PAD document has version, company and program sections but no contact section,
            // and its release month is 13. Both the date error flag and the missing-information
            // flag are therefore expected.
            ds.ReadXml(new StringReader(
                "<XML_DIZ_INFO><MASTER_PAD_VERSION_INFO><MASTER_PAD_VERSION>3.11</MASTER_PAD_VERSION><MASTER_PAD_EDITOR>Editor</MASTER_PAD_EDITOR><MASTER_PAD_INFO>i</MASTER_PAD_INFO></MASTER_PAD_VERSION_INFO>" +
                "<Company_Info><Company_Name>Orbit Ltd</Company_Name><Country>Malaysia</Country><Company_WebSite_URL>http://www.example.com</Company_WebSite_URL></Company_Info>" +
                "<Program_Info><Program_Name>Suite</Program_Name><Program_Version>2.1</Program_Version><Program_Release_Month>13</Program_Release_Month><Program_Release_Day>5</Program_Release_Day><Program_Release_Year>2016</Program_Release_Year><Program_Cost_Dollars>0</Program_Cost_Dollars></Program_Info>" +
                "</XML_DIZ_INFO>"));

            NPAD.讀全PAD數據集(ds);

            Assert.Equal("3.11", NPAD.puPAD.MASTER_PAD_VERSION);
            Assert.Equal("Orbit Ltd", NPAD.puPAD.Company_Name);
            // City_Town is absent from the XML and is expected as an empty string, not null.
            Assert.Equal("", NPAD.puPAD.City_Town);
            Assert.Equal("Suite", NPAD.puPAD.Program_Name);
            Assert.True(NPAD.puPAD.Error_Date);                       // month 13
            Assert.True(NPAD.puPAD.Missing_Critical_Information);     // no contact section
            // The gap is reported by clearing DATA_READ and naming the incomplete section in
            // ERROR_MESSAGE.
            Assert.False(NVar.DATA_READ);
            Assert.Contains("Contact Information Incomplete/Error.", NVar.ERROR_MESSAGE);
        }

        [Fact]
        public void SystemQueries_AnswerEmptyOffWindows()
        {
            // On Windows the test returns at once and checks nothing.
            if (Environment.OSVersion.Platform == PlatformID.Win32NT) return;   // WMI answers there
            // Cleared first, so the last assert shows the queries answered empty without recording
            // an error.
            NVar.ERROR_MESSAGE = "";
            Assert.Equal("", NSystem.取UUID());
            Assert.Equal("", NSystem.取處理器證());
            Assert.False(NSystem.查作業系統大或等於(NEnum.OS.WINXP));
            Assert.Equal("", NVar.ERROR_MESSAGE);
        }

        [Fact]
        public void PeriodNames_GiveStartAndEndDates()
        {
            // First day of the current month. The end is one month later minus one day, for
            // example day 30 in a 30-day month, and it is compared by .Date only, so any time of
            // day on it is ignored.
            DateTime yMonth = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
            Assert.Equal(yMonth, NGet.取時期之開始日("This Month"));
            Assert.Equal(yMonth.AddMonths(1).AddDays(-1), NGet.取時期之結束日("This Month").Date);
        }

        [Fact]
        public void Validation_AcceptsWellFormedAndRejectsMalformed()
        {
            Assert.True(NVerify.查電郵址格式("support@example.org"));
            Assert.False(NVerify.查電郵址格式("support.example.org"));
            Assert.True(NVerify.查IPv4格式("10.0.0.1"));
            // Rejected because it has only three parts.
            Assert.False(NVerify.查IPv4格式("10.0.1"));
        }

        [Fact]
        public void HashtableAndTextFiles_RoundTrip()
        {
            // Writes the hashtable that 創虛擬散列表 builds to a binary file and reads it back. The
            // round trip is judged by entry count only, not by keys or values.
            NFile.存散列表至二元檔(dirWeb + "Parameter.bin", NFile.創虛擬散列表(), false);
            Assert.True(NVar.SUCCESS);
            Assert.Equal(NFile.創虛擬散列表().Count, NFile.開二元檔至散列表(dirWeb + "Parameter.bin", false).Count);
            NFile.存字串至文件檔("hello", dirWeb + "Note.txt", false);
            Assert.Equal("hello", NFile.開文件檔至字串(dirWeb + "Note.txt", NEnum.POP.NONE));
        }

        [Fact]
        public void ErrorLog_IsWrittenInTheErrorFolder()
        {
            // A WinForms caller that sets no application data folder logs under the working folder.
            string dirKept = Environment.CurrentDirectory;
            // The working folder moves to the temp folder so that the Error subfolder is created
            // there and removed by Dispose. Both the folder and IS_WINFORM are restored before the
            // assert.
            Environment.CurrentDirectory = dirWeb;
            NVar.IS_WINFORM = true;
            NFile.加程式錯誤至文件檔("frmTest", "Disk full", "");
            NVar.IS_WINFORM = false;
            Environment.CurrentDirectory = dirKept;
            // Assert.Single requires exactly one ErrorLog*.txt file. Its text must hold the form
            // name and the message, separated by " | ".
            Assert.Contains(" | frmTest | Disk full", File.ReadAllText(Assert.Single(Directory.GetFiles(dirWeb + "Error", "ErrorLog*.txt"))));
        }

        [Fact]
        public void WebAddresses_CutToDomain()
        {
            // Subdomain, port, path and query are all cut, leaving two labels.
            Assert.Equal("example.com", NExtract.取網域_從網址("http://www.example.com/a/b?x=1"));
            Assert.Equal("example.com", NExtract.取淨網域("https://shop.example.com:8080/cart"));
        }

        [Fact]
        public void MainDomain_KeepsThreeLabelsOnlyUnderAListedSecondLevel()
        {
            Assert.Equal("school.edu.tw", NExtract.取淨網域("http://www.dept.school.edu.tw/path/page.asp"));
            // Under edu.tw the domain keeps three labels. telecom.tw keeps two, because the
            // second-level label must match a listed one exactly, not merely contain it.
            Assert.Equal("telecom.tw", NExtract.取淨網域("http://shop.telecom.tw/"));   // "telecom" only contains "com"
        }

        [Fact]
        public void SegmentRange_IsJoinedByTheSeparator()
        {
            // Indexes 0 to 1 are inclusive: the first two of three parts come back, joined again
            // with the separator.
            Assert.Equal("a,b", NExtract.取指定資料("a,b,c", 0, 1, ','));
        }

        [Fact]
        public void FolderOfPath_IgnoresLeadingSpaces()
        {
            // Leading spaces are dropped and the folder keeps its trailing backslash.
            Assert.Equal(@"C:\Data\", NExtract.取文件夾路徑(@"  C:\Data\Note.txt"));
        }

        [Fact]
        public void ThisWeek_EndsOnItsSaturday()
        {
            DateTime ySunday = NGet.取時期之開始日("This Week");
            // Unlike This Month, the end is compared with its time included, so it must be exactly
            // six days after the start.
            Assert.Equal(ySunday.AddDays(6), NGet.取時期之結束日("This Week"));
        }

        [Fact]
        public void IPv4_RejectsAnOversizedPart()
        {
            // Rejected although it has four parts, because the first part is far above 255.
            Assert.False(NVerify.查IPv4格式("10000000000.0.0.1"));
        }

        [Fact]
        public void DownloadedPage_KeepsNonAsciiText()
        {
            // Written as UTF-8 without a byte order mark. 下載資料 returns the raw markup through a
            // file URI, while 下載文字, given the folder URI and a file name, returns the text with
            // the tags removed.
            File.WriteAllText(dirWeb + "Page.htm", "<p>價格 5</p>", new System.Text.UTF8Encoding(false));
            Assert.Equal("<p>價格 5</p>", NFile.下載資料(new Uri(dirWeb + "Page.htm").AbsoluteUri, false));
            Assert.Equal("價格 5", NFile.下載文字(new Uri(dirWeb).AbsoluteUri, "Page.htm", false));
        }

        [Fact]
        public void TextFile_CanBeSavedAgainAfterReading()
        {
            File.WriteAllText(dirWeb + "Log.txt", "first");
            Assert.Equal("first", NFile.開文件檔至字串(dirWeb + "Log.txt", NEnum.POP.NONE));
            // Saving right after reading shows that the read left no handle open that would block
            // the write.
            NFile.存字串至文件檔("second", dirWeb + "Log.txt", false);
            Assert.Equal("second", File.ReadAllText(dirWeb + "Log.txt"));
        }

        [Fact]
        public void TextFileWithARepeatedKey_IsLeftFree()
        {
            File.WriteAllText(dirWeb + "Module.ini", "Stock|1\nStock|0");
            // The duplicate key Stock on two lines makes the load throw ArgumentException.
            Assert.Throws<ArgumentException>(() => NFile.開文件檔至散列表(dirWeb + "Module.ini", false));
            // Opening with FileShare.None succeeds only if the failed load closed its handle;
            // otherwise this open fails and so does the test.
            new FileStream(dirWeb + "Module.ini", FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close();
        }
    }
}
