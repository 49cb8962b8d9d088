/*
 * Checks CalvaFen helpers that need no database: numbers and money spelled in words, ordinal
 * suffixes, line splitting, HTML to text, segment extraction, named periods, format validation,
 * and hashtable and text-file round trips. Several helpers report through NVar statics such as
 * psFit, psExcess, SUCCESS and FILE_WRITE, so the class joins the NVar collection and does not run
 * in parallel with other classes that set them. The file cases each use a uniquely named temp path
 * and delete it in a finally block.
 */
using System;
using System.Collections;
using System.IO;
using CalvaFen;
using Xunit;

namespace CSharpTests.CalvaFen
{
    /// <summary>CalvaFen's jobs without a database: words, periods, validation, hashtable and text files.</summary>
    [Collection("NVar")]
    public class UtilityTests
    {
        [Fact]
        public void NumbersAndMoney_SpelledInWords()
        {
            // The expected text keeps a trailing space after its last word. 0.45 at 2 decimals
            // gives the digits Four Five after the word Point.
            Assert.Equal("One Thousand Four Hundred Thirty Four Point Four Five ", NConvert.翻數目為拉丁文(1434.45m, 2, "Point", ""));
            // The unit names sit in the slots that put them before their numbers. The
            // comma-culture case uses the other slots to put Dollars and Cents after.
            Assert.Equal("Dollar Twelve and Cent Fifty Only", NConvert.翻金額為拉丁文(12.50m, 2, 2, "Dollar", "", "and", "Cent", "", "Only", ""));
            Assert.Equal("nd", NConvert.翻整數為順序數(22));   // the suffix only
            // 112 ends in 12, so it takes th like the teens and not nd like 22.
            Assert.Equal("th", NConvert.翻整數為順序數(112));
        }

        [Fact]
        public void FractionRoundingUpToAWholeUnit_CarriesIntoTheWords()
        {
            // 1.999 rounds to 2.00, so the fraction becomes zero and carries into the whole part:
            // Two, with no Cent words.
            Assert.Equal("Dollar Two Only", NConvert.翻金額為拉丁文(1.999m, 2, 0, "Dollar", "", "and", "Cent", "", "Only", ""));
            Assert.Equal("One ", NConvert.翻數目為拉丁文(0.999m, 2, "Point", ""));
        }

        [Fact]
        public void PartCents_SpelledInACommaDecimalCulture()
        {
            var ciThread = System.Threading.Thread.CurrentThread.CurrentCulture;
            // A decimal comma must not break the fraction: 12.345 gives Thirty Four Point Five
            // cents. The original culture is restored in finally so later facts are unaffected.
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
            try { Assert.Equal("Twelve Dollars and Thirty Four Point Five Cents Only", NConvert.翻金額為拉丁文(12.345m, 2, 2, "", "Dollars", "and", "", "Cents", "Only", "")); }
            finally { System.Threading.Thread.CurrentThread.CurrentCulture = ciThread; }
        }

        [Fact]
        public void SentenceWithNoSpaceBeforeTheCapacity_IsCutAtTheCapacity()
        {
            // 字句分行 returns through NVar.psFit and NVar.psExcess. With no space in the first 6
            // characters, the text is cut hard at 6.
            NTrim.字句分行("ChequeAmount", 6, 1);
            Assert.Equal("Cheque", NVar.psFit);
            Assert.Equal("Amount", NVar.psExcess);
            // ***One is exactly 6 characters and is followed by a space, so the split falls there.
            NTrim.字句分行("***One Hundred Only***", 6, 1);
            Assert.Equal("***One", NVar.psFit);
            Assert.Equal("Hundred Only***", NVar.psExcess);
        }

        [Fact]
        public void HtmlToText_TurnsNonBreakingSpacesIntoSpaces()
        {
            // &nbsp; with or without its semicolon is expected to become a space, and the tags are
            // dropped.
            Assert.Equal("Total: 10 Dollars", NConvert.翻HTML為文字("<b>Total:</b>&nbsp;10&nbspDollars"));
        }

        [Fact]
        public void SegmentRange_IsJoinedByTheSeparator()
        {
            // Segments 0 through 1 of a comma list are joined back with the same separator.
            Assert.Equal("a,b", NExtract.取指定資料("a,b,c", 0, 1, ','));
        }

        [Fact]
        public void PeriodNames_GiveStartAndEndDates()
        {
            // For month 5, (5 - 1) / 3 * 3 + 1 = 4, so the quarter starts on the first day of
            // month 4 this year.
            DateTime yQuarter = new DateTime(DateTime.Today.Year, (DateTime.Today.Month - 1) / 3 * 3 + 1, 1);
            Assert.Equal(yQuarter, NGet.取時期之開始日("This Quarter"));
            // The end is the day before the next quarter starts; .Date drops any time of day the
            // method returns.
            Assert.Equal(yQuarter.AddMonths(3).AddDays(-1), NGet.取時期之結束日("This Quarter").Date);
            Assert.Equal(new DateTime(1920, 1, 1), NGet.取時期之開始日("<All>"));
        }

        [Fact]
        public void Validation_AcceptsWellFormedAndRejectsMalformed()
        {
            // The cases cover a doubled @ with no dot, an IPv4 address with a port (accepted), an
            // octet above 255 (rejected) and a URL with no scheme (rejected).
            Assert.True(NVerify.查電郵址格式("sales@example.com"));
            Assert.False(NVerify.查電郵址格式("sales@@example"));
            Assert.True(NVerify.查IPv4格式("192.168.1.7:8080"));
            Assert.False(NVerify.查IPv4格式("192.168.300.7"));
            Assert.True(NVerify.查網址格式("https://www.example.com/shop?id=1"));
            Assert.False(NVerify.查網址格式("www.example.com"));
        }

        [Fact]
        public void HashtableAndTextFiles_RoundTrip()
        {
            string dirTemp = Path.Combine(Path.GetTempPath(), "cftest-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dirTemp);
            try
            {
                // The hashtable from 創虛擬散列表 gets one key, is written to a binary file and is read
                // back by that key.
                Hashtable ht = NFile.維散列表(NFile.創虛擬散列表(), "Server", "LOCAL");
                NFile.存散列表至二元檔(Path.Combine(dirTemp, "Config.bin"), ht, false);
                Assert.True(NVar.SUCCESS);
                Assert.Equal("LOCAL", NFile.開二元檔至散列表(Path.Combine(dirTemp, "Config.bin"), false)["Server"]);

                NFile.存字串至文件檔("line 1\nline 2", Path.Combine(dirTemp, "Note.txt"), false);
                Assert.Equal("line 1\nline 2", NFile.開文件檔至字串(Path.Combine(dirTemp, "Note.txt"), NEnum.POP.NONE));
                // With POP.NONE, a missing file reads as an empty string instead of throwing.
                Assert.Equal("", NFile.開文件檔至字串(Path.Combine(dirTemp, "Missing.txt"), NEnum.POP.NONE));
            }
            finally { Directory.Delete(dirTemp, true); }
        }

        [Fact]
        public void TextFileWithARepeatedKey_IsLeftFree()
        {
            string pathFile = Path.Combine(Path.GetTempPath(), "cftest-" + Guid.NewGuid().ToString("N") + ".ini");
            // Two lines share the key Stock, and the load is expected to throw ArgumentException.
            File.WriteAllText(pathFile, "Stock|1\nStock|0");
            try
            {
                Assert.Throws<ArgumentException>(() => NFile.開文件檔至散列表(pathFile, false));
                // Opening with FileShare.None fails if the loader left the file open, so this line
                // shows the handle was released after the throw.
                new FileStream(pathFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close();
            }
            finally { File.Delete(pathFile); }
        }

        [Fact]
        public void CopyOrMoveOntoItself_KeepsTheFile()
        {
            WithDataFile(pathFile =>
            {
                // When copy and move have the same source and target, they must keep the content
                // and set NVar.FILE_WRITE.
                NFile.檢抄和取代文件(pathFile, pathFile, false);
                Assert.True(NVar.FILE_WRITE);
                NFile.檢移和取代文件(pathFile, pathFile, false);
                Assert.True(NVar.FILE_WRITE);
                Assert.Equal("data", File.ReadAllText(pathFile));
            });
        }

        [Fact]
        public void CopyFromAMissingFile_KeepsTheTarget()
        {
            WithDataFile(pathFile =>
            {
                // A missing source must throw an IOException subtype, clear FILE_WRITE and leave
                // the existing target untouched.
                Assert.ThrowsAny<IOException>(() => NFile.檢抄和取代文件(pathFile + ".missing", pathFile, false));
                Assert.False(NVar.FILE_WRITE);
                Assert.Equal("data", File.ReadAllText(pathFile));
            });
        }

        /// <summary>Runs a case on a database file holding "data" in a temp folder, then deletes the folder.</summary>
        private static void WithDataFile(Action<string> testCase)
        {
            // A new folder on every call keeps each case's file apart from the others.
            string dirTemp = Path.Combine(Path.GetTempPath(), "cftest-" + Guid.NewGuid().ToString("N"));
            string pathFile = dirTemp + @"\Eagle2.mdf";
            Directory.CreateDirectory(dirTemp);
            try
            {
                File.WriteAllText(pathFile, "data");
                testCase(pathFile);
            }
            finally { Directory.Delete(dirTemp, true); }
        }
    }
}
