using System;
using System.Text.RegularExpressions;
using System.Web;
using System.Windows.Forms;

namespace CalvaFen
{
    //== 取得數據專用組 ==============================
    static public class NExtract
    {
        //== 取分鐘 ==============================
        //****** 取分鐘[取當地年之分鐘] ***
        static public Int32 取當地年之分鐘(Int32 iMinuteAdd = 0)
        {
            // Counts whole minutes since local midnight of 1 January: (DayOfYear - 1) * 1440 +
            // Hour * 60 + Minute, plus the offset. For example, 2 January at 01:05 gives 1 * 1440
            // + 60 + 5 = 1505. Without an offset the range is 0 to 527039 in a leap year.
            return ((DateTime.Now).DayOfYear - 1) * 60 * 24 + (DateTime.Now).Hour * 60 + (DateTime.Now).Minute + iMinuteAdd;
        }

        //****** 取分鐘[取UTC年之分鐘] ***
        static public Int32 取UTC年之分鐘(Int32 iMinuteAdd = 0)
        {
            // Same count as the local version, but read from UTC time, so it does not depend on
            // the machine's time zone.
            return ((DateTime.UtcNow).DayOfYear - 1) * 60 * 24 + (DateTime.UtcNow).Hour * 60 + (DateTime.UtcNow).Minute + iMinuteAdd;
        }

        //****** 取大馬年之分鐘[取大馬年之分鐘] ***
        static public Int32 取大馬年之分鐘(Int32 iMinuteAdd = 0)
        {
            // Shifts UTC by 8 hours before counting, so the year can roll over. For example, 31
            // December 20:00 UTC becomes 1 January 04:00, which gives 0 * 1440 + 4 * 60 = 240.
            return ((DateTime.UtcNow).AddHours(8).DayOfYear - 1) * 60 * 24 + (DateTime.UtcNow).AddHours(8).Hour * 60 + (DateTime.UtcNow).AddHours(8).Minute + iMinuteAdd;
        }

        //== 取得 ==============================
        //****** 取得[取網域_從網址] ***
        // 取得[取網域_從網址] [網址]
        static public String 取網域_從網址
        (
          String iurlURL
        )
        {
            // Trim is called before the empty check, so a null argument throws
            // NullReferenceException. Callers must pass a non-null string.
            if (!String.IsNullOrEmpty(iurlURL.Trim()))
            {
                NVar.aData = iurlURL.Trim().Split('/');

                // At least three segments are needed, which means a scheme followed by "//".
                // Otherwise the input is not treated as a URL.
                if (NVar.aData.GetUpperBound(0) >= 2)
                {
                    // 判斷 連結 是否為 google translate

                    if (NVerify.查句子含字(iurlURL, "translate_c", "translate.google"))
                    {
                        // The Google checks run in a fixed order and the first match returns. The
                        // translate check comes first, so a translate link is never reported as
                        // plain google.com.
                        return "translate.google.com";
                    }

                    // 判斷 連結 是否為 google images

                    if (NVerify.查句子含字(iurlURL, "images.google"))
                    {
                        return "images.google.com";
                    }

                    // 判斷是否為 google

                    if (NVerify.查句子含字(iurlURL, "www.google"))
                    {
                        return "google.com";
                    }

                    // 將控制符以後的內容去掉
                    NVar.aData[2] = NTrim.除往後資料(NVar.aData[2], '/', false);
                    NVar.aData[2] = NTrim.除往後資料(NVar.aData[2], '?', false);
                    // After the host segment is cut at '/', '?' and '&' in turn, only the host
                    // name and any port remain.
                    NVar.aData[2] = NTrim.除往後資料(NVar.aData[2], '&', false);

                    // 將 "www." 取代

                    return NVar.aData[2].Replace("www.", "").Trim();
                }
                else
                {
                    // 不是網址格式

                    return "";
                }
            }
            else
            {
                // Empty or whitespace-only input returns "".
                return "";
            }
        }

        //****** 取得[取主網域_從網域] ***
        // 取得[取主網域_從網域] [網域]
        static public String 取主網域_從網域
        (
          String iurlURL
        )
        {
            if (!String.IsNullOrEmpty(iurlURL.Trim()))
            {
                if (NVerify.查句子含字(iurlURL, "mail"))
                {
                    // Returns the text from the first "mail" to the end. For example,
                    // "webmail.example.com" gives "mail.example.com". Input without "mail" comes
                    // back unchanged.
                    return iurlURL.Substring(iurlURL.IndexOf("mail"), iurlURL.Length - iurlURL.IndexOf("mail"));
                }
                else
                {
                    return iurlURL;
                }
            }
            else
            {
                return "";
            }
        }

        //****** 取得[取文件夾_從網址] ***
        // 取得[取文件夾_從網址] [網址]
        static public String 取文件夾_從網址
        (
          String iurlURL
        )
        {
            if (String.IsNullOrEmpty(iurlURL))
            {
                return "";
            }
            else
            {
                return iurlURL.Trim().Substring(0, iurlURL.Trim().LastIndexOf('/') + 1);
            }
        }

        //****** 取得[取文件名_從網址] ***
        // 取得[取文件名_從網址] [網址]
        static public String 取文件名_從網址
        (
          String iurlURL
        )
        {
            if (String.IsNullOrEmpty(iurlURL))
            {
                return "";
            }
            else
            {
                // Returns the last '/'-separated segment, e.g. "y.htm". A URL ending in '/' gives
                // "".
                return 取最後資料(iurlURL, '/');
            }
        }

        //****** 取得[取網址副網址文件夾] ***
        // v090725

        static public String 取網址副網址文件夾(String iurlURL)
        {
            if (String.IsNullOrEmpty(iurlURL))
            {
                return "";
            }
            else
            {
                // The regex removes the listed prefixes anywhere in the string, ignoring case. In
                // the pattern, '.' is a regex wildcard, so "www" followed by any single character
                // is removed.
                iurlURL = System.Text.RegularExpressions.Regex.Replace(
                                                iurlURL,
                                                "http://|https://|ftp://|ftps://|www.",
                                                "",
                                                System.Text.RegularExpressions.RegexOptions.IgnoreCase);

                iurlURL = NTrim.除最後往後資料(iurlURL.Trim(), '/', false);

                // The trimmed remainder is returned only when it passes 查網址格式. Otherwise the
                // result is "".
                if (NVerify.查網址格式(iurlURL, false))
                {
                    return iurlURL.Trim();
                }
                else
                {
                    return "";
                }
            }
        }

        static public String 取淨網址副網址(String iurlURL)
        {
            if (String.IsNullOrEmpty(iurlURL))
            {
                return "";
            }
            else
            {
                iurlURL = System.Text.RegularExpressions.Regex.Replace(
                                                iurlURL,
                                                "http://|https://|ftp://|ftps://|www.",
                                                "",
                                                System.Text.RegularExpressions.RegexOptions.IgnoreCase);

                iurlURL = 取指定資料(iurlURL.Trim(), 0, '/');

                if (NVerify.查網域格式(iurlURL))
                {
                    return iurlURL.Trim();
                }
                else
                {
                    return "";
                }
            }
        }

        //****** 取得[取淨網域] ***
        static public String 取淨網域
        (
          String iurlURL
        )
        {
            // Generic top-level labels. A label in this list counts as the final suffix, and at
            // most one further label is kept in front of it.
            String[] aAllow = { "aero", "asia", "biz", "com", "coop", "edu", "gov", "info", "int", "jobs", "mil", "mobi", "museum", "name", "net", "org", "pro", "tel", "travel", "xxx" };
            String sDomain = null;
            String[] aLabel = null;

            // 將 http:// www. 等數據 清除
            iurlURL = System.Text.RegularExpressions.Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://|www.", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            // 將控制符 "/ ? & :" 等內容以後去掉
            sDomain = NTrim.除往後資料(iurlURL, '/', false);
            sDomain = NTrim.除往後資料(sDomain, '?', false);
            sDomain = NTrim.除往後資料(sDomain, '&', false);
            // Cutting at ':' also drops a port. For example, "a.com:8080/x" leaves "a.com".
            sDomain = NTrim.除往後資料(sDomain, ':', false);

            // 拆分 取得的網域名稱 ".com", " .com.au", " .com.tw", " .com.cn" "tw.yahoo.com" 等

            aLabel = sDomain.Split('.');

            // GetUpperBound(0) is the number of dots. The case is chosen by it: 0 dots, 1 dot, or
            // more.
            switch (aLabel.GetUpperBound(0))
            {
                case 0:
                    // 網址沒有 "."

                    // v081021
                    // 沒有 "." 的網域應該視為錯誤網域
                    return "";

                case 1:
                    //網址只有一個 "."
                    if (aLabel[1].Trim().Length == 2 || NVerify.查句子含字(aLabel[1].Trim(), aAllow))
                    {
                        return sDomain;
                    }
                    else
                    {
                        // 單網址 的 格式 有誤時
                        return "";
                    }
                // Example traces for the default case. "tw.yahoo.com" has an upper bound of 2 and
                // an allowed last label, so it keeps labels from index 1: "yahoo.com".
                // "yahoo.com.tw" has a two-letter last label after "com", so it keeps labels from
                // index 0: "yahoo.com.tw". "mail.example.co.uk" keeps labels from index 1:
                // "example.co.uk". "news.example.tw" keeps "example.tw".
                default:
                    //網址超過一個 "."
                    if (!NVerify.查是數字(aLabel[aLabel.GetUpperBound(0)]))
                    {
                        // "tw.yahoo.com" 是正常的

                        if (NVerify.查句子含字(aLabel[aLabel.GetUpperBound(0)], aAllow))
                        {
                            // 剝除 後面關鍵名稱
                            sDomain = 取往後資料(sDomain, '.', aLabel.GetUpperBound(0) - 1);
                        }
                        else if (aLabel[aLabel.GetUpperBound(0)].Length == 2) // 這是測試 台灣 或 中國 或其他國家的 網域代碼 字數是 2
                        {
                            // 例如 "yahoo.com.ku" 正常
                            // 正常網域 的 非 "com" 或 若 又沒有 co 等的國別字眼時，必須是 3 個點或甚至以上的字母
                            if (NVerify.查字等於字(aLabel[aLabel.GetUpperBound(0) - 1], false, aAllow) ||
                                NVerify.查字等於字(aLabel[aLabel.GetUpperBound(0) - 1], false, "co"))
                            {
                                // 例如 "yahoo.com.tw" 正常
                                // 剝除 後面關鍵名稱
                                sDomain = 取往後資料(sDomain, '.', aLabel.GetUpperBound(0) - 2);
                            }
                            else
                            {
                                // 剝除 後面關鍵名稱
                                sDomain = 取往後資料(sDomain, '.', aLabel.GetUpperBound(0) - 1);
                            }

                        }
                        else
                        {
                            // 格式有誤時
                            sDomain = "";
                        }
                    }
                    else  // 排除 ip (數字型態) 203.0.113.187 IP正常
                    {
                        if (aLabel.GetUpperBound(0) == 3)
                        {
                            if (!NVerify.查是數字(aLabel[0]) || !NVerify.查是數字(aLabel[1]) || !NVerify.查是數字(aLabel[2]) || !NVerify.查是數字(aLabel[3]))
                            {
                                sDomain = "";
                            }
                        }
                        else
                        {
                            sDomain = "";
                        }
                    }
                    // sDomain is returned from the default case, already shortened or cleared by
                    // the branches above.
                    return sDomain;
            }
        }

        //****** 取得[取指定資料] ***
        // 取得[取指定資料] [全句子] [文字位置(起始為0)] [分割符號]
        static public String 取指定資料
        (
          String sWholeSentence,
          int iWordPlace,
          params char[] aSplitter
        )
        {
            String[] aSegment = null;

            if (sWholeSentence.Trim() == null)
            {
                return "";
            }

            // The text is split on any of the given splitter characters. For example, ("a,b,c", 1,
            // ',') gives "b".
            aSegment = sWholeSentence.Trim().Split(aSplitter);

            // A position past the last segment returns "" instead of throwing.
            if (aSegment.GetUpperBound(0) < iWordPlace)
            {
                return "";
            }

            return aSegment[iWordPlace].Trim();
        }


        //****** 取得[取指定資料] ***
        // 取得[取指定資料] [全句子] [起始位置] [結束位置] [分割符號]
        static public String 取指定資料
        (
          String sWholeSentence,
          int iWordStart,
          int iWordEnd,
          char chrSplitter
        )
        {
            String[] aSegment = null;
            String sSet = "";
            int iWord = 0;

            if (sWholeSentence.Trim() == null)
            {
                return "";
            }

            aSegment = sWholeSentence.Trim().Split(chrSplitter);

            // Only iWordEnd is checked against the segment count. The range from iWordStart to
            // iWordEnd is inclusive.
            if (aSegment.GetUpperBound(0) < iWordEnd)
            {
                return "";
            }

            for (iWord = iWordStart; iWord <= iWordEnd; iWord++)
            {
                // The splitter is put back between segments but not before the first one. For
                // example, ("a.b.c.d", 1, 2, '.') gives "b.c".
                sSet = sSet + (iWord > iWordStart ? chrSplitter.ToString() : "") + aSegment[iWord];
            }

            return sSet.Trim();
        }

        //****** 取得[取指定資料] ***
        // 取得[取指定資料] [全句子] [文字位置(起始為0)]
        static public String 取指定資料
        (
          String sWholeSentence,
          int iWordPlace
        )
        {
            String[] aSegment = null;

            if (sWholeSentence.Trim() == null)
            {
                return "";
            }

            // Split() with no arguments splits on each whitespace character. Consecutive spaces
            // produce empty entries that count as positions, so "a  b" gives ["a", "", "b"].
            aSegment = sWholeSentence.Trim().Split();

            if (aSegment.GetUpperBound(0) < iWordPlace)
            {
                return "";
            }

            return aSegment[iWordPlace].Trim();
        }

        //****** 取得[取指定資料] ***
        // 取得[取指定資料] [全句子] [起始位置] [結束位置]
        static public String 取指定資料
        (
          String sWholeSentence,
          int iWordStart,
          int iWordEnd
        )
        {
            String[] aSegment = null;
            String sSet = "";
            int iWord = 0;

            if (sWholeSentence.Trim() == null)
            {
                return "";
            }

            aSegment = sWholeSentence.Trim().Split();

            if (aSegment.GetUpperBound(0) < iWordEnd)
            {
                return "";
            }

            for (iWord = iWordStart; iWord <= iWordEnd; iWord++)
            {
                // Segments are rejoined with single spaces. The trailing space is removed by the
                // final Trim.
                sSet = sSet + aSegment[iWord] + " ";
            }

            return sSet.Trim();
        }

        //****** 取得[取最後資料] ***
        // 取得[取最後資料] [全句子]
        static public String 取最後資料
        (
          string sWholeSentence
        )
        {
            string[] aSegment = null;

            if (sWholeSentence.Trim() == null)
            {
                return "";
            }

            aSegment = sWholeSentence.Trim().Split();

            if (aSegment.GetUpperBound(0) >= 0)
            {
                // Split always returns at least one element. After reversing, index 0 is the last
                // segment, so "a b c" gives "c".
                Array.Reverse(aSegment);
                return aSegment[0].Trim();
            }
            else
            {
                return "";
            }
        }

        //****** 取得[取最後資料] ***
        // 取得[取最後資料] [全句子] [分割符號]
        static public String 取最後資料
        (
          String sWholeSentence,
          params char[] aSplitter
        )
        {
            String[] aSegment = null;

            if (sWholeSentence.Trim() == null)
            {
                return "";
            }

            aSegment = sWholeSentence.Trim().Split(aSplitter);

            if (aSegment.GetUpperBound(0) >= 0)
            {
                // Reversing puts the last segment first. For example, "C:\\dir\\f.txt" split on
                // '\\' gives "f.txt".
                Array.Reverse(aSegment);
                return aSegment[0].Trim();
            }
            else
            {
                return "";
            }
        }

        //****** 取得[取往後資料] ***
        // 取得[取往後資料] [數據] [分割符號] v081231
        static public String 取往後資料
        (
          String sWholeSentence,
          params Char[] aSplitter
        )
        {
            int iSplitterPlace_Start = 0;
            int iSplitterPlace_Temp = 0;
            int iSplitterPlace_End = 0;

            if (String.IsNullOrEmpty(sWholeSentence))
            {
                return "";
            }

            foreach (Char chrLoopChar in aSplitter)
            {
                // With a single splitter, the result is the text after its first occurrence. For
                // example, "file.txt" with '.' finds index 4 and returns Substring(5, 3) = "txt".
                // If the splitter is absent, IndexOf gives -1, which is stored and leads to "".
                iSplitterPlace_Temp = sWholeSentence.IndexOf(chrLoopChar);

                // 此判斷 取得的是  "." 最先出現的字母位置
                if (iSplitterPlace_Start > iSplitterPlace_Temp || (iSplitterPlace_Start == 0 && iSplitterPlace_Temp > 0))
                {
                    iSplitterPlace_Start = iSplitterPlace_Temp;
                }
            }

            iSplitterPlace_End = sWholeSentence.Length;

            // 假如檔名中沒有取到".", 應該是用來判斷此檔案不是我們認定的檔名格式
            if (iSplitterPlace_Start < 0 || iSplitterPlace_Start == (iSplitterPlace_End + 1))
            {
                return "";
            }

            return sWholeSentence.Substring(iSplitterPlace_Start + 1, iSplitterPlace_End - 1 - iSplitterPlace_Start).Trim();
        }

        //****** 取得[取往後資料] ***
        // 取得[取往後資料] [數據] [起始位置] v081231
        static public String 取往後資料
        (
          String sWholeSentence,
          Int16 iStartIndex
        )
        {
            int iSplitterPlace_End = 0;

            if (String.IsNullOrEmpty(sWholeSentence))
            {
                return "";
            }

            iSplitterPlace_End = sWholeSentence.Length;

            if (iStartIndex < 0 || iStartIndex == (iSplitterPlace_End + 1))
            {
                return "";
            }

            // Returns the text from iStartIndex to the end. For example, ("abcdef", 2) gives
            // "cdef", and an index equal to the length gives "".
            return sWholeSentence.Substring(iStartIndex, iSplitterPlace_End - iStartIndex).Trim();
        }

        //****** 取得[取往後資料] ***
        // 取得[取往後資料] [數據] [分割符號] [起始段落] v081231
        static public String 取往後資料
        (
          String sWholeSentence,
          char chrSplitter,
          int iStartIndex
        )
        {
            int iIndex = 0;
            String[] aLabel = null;
            String sJoined = "";

            if (String.IsNullOrEmpty(sWholeSentence))
            {
                return "";
            }

            // Segments always come from '.'. chrSplitter is only used to join them again, and
            // iStartIndex counts segments, not characters. For example, ("a.b.c", '.', 1) gives
            // "b.c".
            aLabel = sWholeSentence.Split('.');

            // A start segment beyond the last one returns "". 取淨網域 passes '.' as the joiner, so
            // the trailing labels come back unchanged.
            if (iStartIndex > aLabel.GetUpperBound(0))
            {
                sJoined = "";
            }
            else
            {
                for (iIndex = iStartIndex; iIndex <= aLabel.GetUpperBound(0); iIndex++)
                {
                    if (iIndex == aLabel.GetUpperBound(0))
                    {
                        sJoined = sJoined + aLabel[iIndex];
                    }
                    else
                    {
                        sJoined = sJoined + aLabel[iIndex] + Convert.ToString(chrSplitter);
                    }
                }
            }

            return sJoined;
        }

        //****** 取得[取文件夾路徑] ***
        // 取得[取文件夾路徑] [文件路徑]
        static public String 取文件夾路徑
        (
          String pathFilePath
        )
        {
            if (String.IsNullOrEmpty(pathFilePath))
            {
                return "";
            }
            else
            {
                // Keeps everything up to and including the last backslash. For example,
                // "C:\\a\\b.txt" gives "C:\\a\\". A path with no backslash gives "".
                return pathFilePath.Trim().Substring(0, pathFilePath.Trim().LastIndexOf('\\') + 1);
            }
        }

        //****** 取得[取路徑文件名] ***
        // 取得[取路徑文件名] [文件路徑]
        static public String 取路徑文件名
        (
        String pathFilePath
        )
        {
            if (String.IsNullOrEmpty(pathFilePath))
            {
                return "";
            }
            else
            {
                // Returns the part after the last backslash, e.g. "b.txt". A path ending in a
                // backslash gives "".
                return NExtract.取最後資料(pathFilePath, '\\');
            }
        }

        //****** 取得[取淨數字] ***
        // 取得[取淨數字] [數據字串]
        static public String 取淨數字
        (
          String sWholeSentence
        )
        {
            int iSite = 0;
            String sDigits = "";

            if (sWholeSentence.Trim(' ') == null)
            {
                return "";
            }

            // Tests each character on its own and keeps those that pass 查是數字, in their original
            // order.
            for (iSite = 0; iSite < sWholeSentence.Length; iSite++)
            {
                if (NVerify.查是數字(sWholeSentence.Substring(iSite, 1)))
                {
                    sDigits = sDigits + sWholeSentence.Substring(iSite, 1);
                }
            }

            return sDigits;
        }

        //****** 取得[取淨顏色] ***
        // 取得[取淨顏色] [顏色字串]
        static public String 取淨顏色
        (
          String sColor
        )
        {
            char[] aBracket = { '[', ']' };
            String[] aPart;

            if (sColor.Trim(' ') == null)
            {
                return "";
            }

            // Splits on '[' and ']' and returns the piece after the first bracket. For example,
            // "Color [Red]" gives ["Color ", "Red", ""], so the result is "Red". Input without a
            // bracket has no index 1 and throws IndexOutOfRangeException.
            aPart = sColor.Split(aBracket);

            return aPart[1];
        }


        //****** 取得[取報告物件種類] ***
        // 取得[取報告物件種類] [物件名稱]
        static public String 取報告物件種類
        (
          CrystalDecisions.CrystalReports.Engine.ReportObject objReport
        )
        {
            // Splits the full type name on '.' and returns the fourth part. For example,
            // "CrystalDecisions.CrystalReports.Engine.TextObject" gives "TextObject". The array is
            // left in the shared NVar.aType.
            NVar.aType = objReport.GetType().ToString().Split('.');

            return NVar.aType[3];
        }

        //****** 取得[取零錢湊整] ***
        // 取得[取零錢湊整] [金額] [四捨五入到]
        static public Decimal 取零錢湊整
        (
          Decimal dAmount,
          Decimal dRoundTo
        )
        {
            // Rounds half up to a multiple of dRoundTo. For example, 12.38 with 0.05 has a
            // remainder of 0.03, which is at least 0.025, so the result is 12.35 + 0.05 = 12.40.
            // 12.37 has a remainder of 0.02, so it floors to 12.35. A dRoundTo of zero throws
            // DivideByZeroException.
            if ((dAmount % dRoundTo) >= dRoundTo / 2)
            {
                return Math.Floor(dAmount / dRoundTo) * dRoundTo + dRoundTo;
            }
            else
            {
                return Math.Floor(dAmount / dRoundTo) * dRoundTo;
            }
        }

    }
}
