using System;
using System.Linq;
using NVar = CalvaFen.NVar;

namespace DrabeNix
{
    public static class NExtract
    {
        /// <summary>
        /// 由函式庫直接取得當地年的分鐘數，可自訂修改允許值
        /// 不含'秒'值，也就是以分鐘為單位
        /// </summary>
        /// <param name="iMinuteAdd">默認值為0，輸入數值為增加的分鐘數</param>
        /// <returns></returns>
        public static int 取當地年之分鐘(int iMinuteAdd = 0)
        {
            // Counts whole minutes since local midnight on January 1, so the base value runs from
            // 0 to 527039 (day 366, 23:59) before iMinuteAdd is added. For example, January 2 at
            // 03:05 gives 1*1440 + 3*60 + 5 = 1625. Seconds are dropped, and the clock is read
            // separately for each term.
            return ((System.DateTime.Now.DayOfYear - 1) * 1440 + System.DateTime.Now.Hour * 60 + (System.DateTime.Now.Minute) + iMinuteAdd);
        }

        /// <summary>
        /// 由函式庫直接取得UTC年的分鐘數，可自訂修改允許值
        /// 不含'秒'值，也就是以分鐘為單位
        /// </summary>
        /// <param name="iMinuteAdd">默認值為0，輸入數值為增加的分鐘數</param>
        /// <returns></returns>
        public static int 取UTC年之分鐘(int iMinuteAdd = 0)
        {
            // Same count as 取當地年之分鐘 but taken from UTC. Near New Year the local and UTC dates can
            // fall in different years, so the two results can then differ by far more than the
            // zone offset.
            return ((System.DateTime.UtcNow.DayOfYear - 1) * 1440 + System.DateTime.UtcNow.Hour * 60 + (System.DateTime.UtcNow.Minute) + iMinuteAdd);
        }

        /// <summary>
        /// 由函式庫直接取得大馬年的分鐘數，可自訂修改允許值
        /// 不含'秒'值，也就是以分鐘為單位
        /// </summary>
        /// <param name="iMinuteAdd">默認值為0，輸入數值為增加的分鐘數</param>
        /// <returns></returns>
        public static int 取大馬年之分鐘(int iMinuteAdd = 0)
        {
            // Shifts UTC by a fixed eight hours with no daylight adjustment. For example, UTC
            // 20:10 on day 10 becomes 04:10 on day 11, giving 10*1440 + 4*60 + 10 = 14650.
            return ((System.DateTime.UtcNow.AddHours(8).DayOfYear - 1) * 1440 + System.DateTime.UtcNow.AddHours(8).Hour * 60 + System.DateTime.UtcNow.AddHours(8).Minute + iMinuteAdd);
        }

        /// <summary>
        /// 在'..從網址'命令中:
        /// 可讀取 http://203.0.113.10:8080/Web/page.asp
        /// 將會回傳'203.0.113.10:8080'(去除www.)
        /// </summary>
        /// <param name="iurlURL"></param>
        /// <returns></returns>
        public static string 取網域_從網址(string iurlURL)
        {
            // Trim is applied before the emptiness check, so input made only of whitespace returns
            // "".
            if (!string.IsNullOrEmpty(iurlURL.Trim()))
            {

                NVar.aData = iurlURL.Trim().Split('/');
                if (NVar.aData.GetUpperBound(0) >= 2)
                {
                    // The Google checks run on the whole URL rather than on the host part, so a
                    // path or query containing these words also returns the fixed name.
                    if (NVerify.查句子含字(iurlURL, "translate_c", "translate.google"))
                    {
                        return "translate.google.com";
                    }
                    else
                    {
                        if (NVerify.查句子含字(iurlURL, "images.google"))
                        {
                            return "images.google.com";
                        }
                        else
                        {
                            if (NVerify.查句子含字(iurlURL, "www.google"))
                            {
                                return "google.com";
                            }
                            else
                            {
                                NVar.aData[2] = NTrim.除往後資料(NVar.aData[2], '/');
                                NVar.aData[2] = NTrim.除往後資料(NVar.aData[2], '?');
                                NVar.aData[2] = NTrim.除往後資料(NVar.aData[2], '&');
                                return NVar.aData[2].Replace("www.", "").Trim();
                            }
                        }
                    }
                }
                else
                {
                    return "";
                }
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// 含有mail時，回傳由mail開始之後的字串，例如webmail.yahoo.com.tw，就會回傳mail.yahoo.com.tw
        /// </summary>
        /// <param name="iurlURL"></param>
        /// <returns></returns>
        public static string 取主網域_從網域(string iurlURL)
        {
            if (!string.IsNullOrEmpty(iurlURL.Trim()))
            {
                if (NVerify.查句子含字(iurlURL, "mail"))
                {
                    // Takes everything from the first "mail" to the end. "webmail.yahoo.com.tw"
                    // has it at index 3, so Substring(3, 20 - 3) gives "mail.yahoo.com.tw".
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

        /// <summary>
        ///  http://host.example:81/Web/page.asp   ：http://host.example:81/Web/
        /// </summary>
        /// <param name="iurlURL"></param>
        /// <returns></returns>
        public static string 取文件夾_從網址(string iurlURL)
        {
            if (string.IsNullOrEmpty(iurlURL)) { return ""; }
            else
            {
                // Keeps everything up to and including the last '/'. With no '/', LastIndexOf is
                // -1, the length becomes 0 and the result is "".
                return iurlURL.Trim().Substring(0, (iurlURL.Trim().LastIndexOf('/') + 1));
            }
        }

        /// <summary>
        ///  http://host.example:81/Web/page.asp:page.asp
        /// </summary>
        /// <param name="iurlURL"></param>
        /// <returns></returns>
        public static string 取文件名_從網址(string iurlURL)
        {
            if (string.IsNullOrEmpty(iurlURL)) { return ""; }
            else
            {
                // Returns the part after the last '/'. With no '/' the whole trimmed input comes
                // back, and a URL ending in '/' gives "".
                return 取最後資料(iurlURL,'/');
            }
        }

        /// <summary>
        /// 可取得任何網址的形式，並把最後一項刪除(只能刪除一項動作而已喔)
        /// </summary>
        /// <param name="iurlURL"></param>
        /// <returns></returns>
        public static string 取網址副網址文件夾(string iurlURL)
        {
            if (string.IsNullOrEmpty(iurlURL)) { return ""; }
            else
            {
                // The alternatives are removed anywhere in the string, case-insensitively, not
                // only at its start.
                iurlURL = System.Text.RegularExpressions.Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://|www.", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                // The trimmed remainder goes through NTrim.除最後往後資料 with '/'. It is returned only
                // when NVerify.查網址格式 accepts it with false as the second argument; otherwise the
                // result is "".
                iurlURL = NTrim.除最後往後資料(iurlURL.Trim(), '/');
                if (NVerify.查網址格式(iurlURL, false)) { return iurlURL.Trim(); }
                else
                {
                    return "";
                }
            }
        }

        /// <summary>
        /// 可讀取任何URL資料，並只取第一個'/'之前的網域部分，網域格式不符時回傳空字串
        /// </summary>
        /// <param name="iurlURL"></param>
        /// <returns></returns>
        public static string 取淨網址副網址(string iurlURL)
        {
            if (string.IsNullOrEmpty(iurlURL)) { return ""; }
            else
            {
                iurlURL = System.Text.RegularExpressions.Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://|www.", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                // After prefix removal, "example.com/a/b" splits into "example.com", "a", "b", and
                // part 0 is kept only if NVerify.查網域格式 accepts it. A port stays attached, as in
                // "example.com:81".
                iurlURL = 取指定資料(iurlURL.Trim(), 0, '/');
                if (NVerify.查網域格式(iurlURL)) { return iurlURL.Trim(); }
                else
                {
                    return "";
                }
            }
        }

        /// <summary>
        ///可讀取任何URL資料，並只取第一個'/'之前的網域部分
        /// </summary>
        /// <param name="iurlURL"></param>
        /// <returns></returns>
        public static string 取淨網域副網域(string iurlURL)
        {
            if (string.IsNullOrEmpty(iurlURL)) { return ""; }
            else
            {
                iurlURL = System.Text.RegularExpressions.Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://|www.", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                // Same host extraction as 取淨網址副網址 but without the format check, so whatever text
                // precedes the first '/' is returned, e.g. "localhost".
                return 取指定資料(iurlURL.Trim(), 0, '/');
            }
        }
        /// <summary>
        ///不論是否為網址、file、ftp，只要有網域，則一律抓出該域名
        ///輸入：http://www.dept.school.edu.tw/path/page.asp?Type=1
        ///輸出：school.edu.tw
        /// </summary>
        /// <param name="iurlURL"></param>
        /// <returns></returns>
        public static string 取淨網域(string iurlURL)
        {
            string sDomain = null;
            string[] aLabel = null;

            // Lists generic top-level labels. A last label matched against this list keeps two
            // labels, and a second-to-last label in this list before a two-letter code keeps
            // three.
            string[] aAllow =
             { "aero", "asia", "biz", "com", "coop", "edu", "gov", "info", "int", "jobs", "mil", "mobi", "museum", "name", "net", "org", "pro", "tel", "travel", "xxx"};

            iurlURL = System.Text.RegularExpressions.Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://|www.", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            sDomain = NTrim.除往後資料(iurlURL, '/');
            sDomain = NTrim.除往後資料(sDomain, '?');
            sDomain = NTrim.除往後資料(sDomain, '&');
            // The ':' cut comes last, so a port after the host is dropped before the labels are
            // counted.
            sDomain = NTrim.除往後資料(sDomain, ':');
            aLabel = sDomain.Split('.');

            // Switches on the index of the last label. Index 0 means a single label such as
            // "localhost", which yields "".
            switch (aLabel.GetUpperBound(0))
            {
                case 0: return "";
                case 1:
                    // With exactly two labels, the whole name is kept when the last label is two
                    // characters long (e.g. "example.tw") or passes the aAllow check; otherwise
                    // "".
                    if (aLabel[1].Trim().Length == 2 || NVerify.查句子含字(aLabel[1].Trim(), aAllow))
                    {

                        return sDomain;
                    }
                    else
                    {
                        return "";
                    }
                default:
                    if (NVerify.查是數字(aLabel[aLabel.GetUpperBound(0)]) == false)
                    {
                        if (NVerify.查句子含字(aLabel[aLabel.GetUpperBound(0)], aAllow))
                        {

                            // Keeps the last two labels. For "mail.example.com" the upper bound is
                            // 2, so the parts from index 1 are rejoined as "example.com".
                            sDomain = 取往後資料(sDomain, '.', aLabel.GetUpperBound(0) - 1);
                            
                        }
                        else
                        {
                            if (aLabel[aLabel.GetUpperBound(0)].Length == 2)
                            {
                                // Compares the second-to-last label against aAllow and "co",
                                // ignoring case. For "dept.school.edu.tw", "edu" precedes "tw" and
                                // the upper bound is 3, so the join starts at index 1, giving
                                // "school.edu.tw". "x.co.uk" starts at 0 and stays whole, while
                                // "a.example.tw" starts at 1 and gives "example.tw".
                                if (aAllow.Contains(aLabel[aLabel.GetUpperBound(0) - 1], StringComparer.OrdinalIgnoreCase) || string.Equals(aLabel[aLabel.GetUpperBound(0) - 1], "co", StringComparison.OrdinalIgnoreCase))
                                {
                                    sDomain = 取往後資料(sDomain, '.', aLabel.GetUpperBound(0) - 2);
                                }
                                else
                                {
                                    sDomain = 取往後資料(sDomain, '.', aLabel.GetUpperBound(0) - 1);
                                }
                            }
                            else
                            {
                                // Reached when the last label fails both the aAllow check and the
                                // two-character test.
                                sDomain = "";
                            }
                        }
                    }
                    else
                    {
                        // A numeric last label is accepted only when there are exactly four labels
                        // and each one passes NVerify.查是數字; the whole address is then returned
                        // unchanged. Any other label count gives "".
                        if (aLabel.GetUpperBound(0) == 3)
                        {
                            if (NVerify.查是數字(aLabel[0]) && NVerify.查是數字(aLabel[1]) && NVerify.查是數字(aLabel[2]) && NVerify.查是數字(aLabel[3]))
                            {
                            }
                            else
                            {
                                sDomain = "";
                            }
                        }
                        else
                        {
                            sDomain = "";
                        }
                    }
                    return sDomain;
            }

        }

        public static string 取指定資料(string sWholeSentence, int iWordPlace, params char[] aSplitter)
        {
            string[] aData = null;
            if (sWholeSentence.Trim() == null) { return ""; }
            else
            {
                // Splits on any of the given characters and keeps empty parts, so "a//b" with '/'
                // at place 1 returns "". A place past the last part also returns "".
                aData = sWholeSentence.Trim().Split(aSplitter);
                if (aData.GetUpperBound(0) < iWordPlace)
                {
                    return "";
                }
                else
                {
                    return aData[iWordPlace].Trim();
                }
            }
        }

        /// <summary>
        /// 以選擇文字後的取得數值
        /// </summary>
        /// <param name="sWholeSentence"></param>
        /// <param name="chrSplitter"></param>
        /// <param name="iWordStart"></param>
        /// <param name="iWordEnd"></param>
        /// <returns></returns>
        public static string 取指定資料(string sWholeSentence, int iWordStart, int iWordEnd, char chrSplitter)
        {
            string[] aData = null;
            string sIndexLine = "";
            int iIndex = 0;

            if (sWholeSentence.Trim() == null) { return ""; }
            else
            {
                aData = sWholeSentence.Trim().Split(chrSplitter);
                // Only the end index is checked against the part count. Parts iWordStart through
                // iWordEnd are rejoined with chrSplitter, e.g. "a.b.c.d" with 1, 2 and '.' gives
                // "b.c". A start greater than the end gives "".
                if (aData.GetUpperBound(0) < iWordEnd)
                {
                    return "";
                }
                else
                {
                    for (iIndex = iWordStart; iIndex <= iWordEnd; iIndex++)
                    {
                        sIndexLine = sIndexLine + (iIndex > iWordStart ? chrSplitter.ToString() : "") + aData[iIndex];
                    }
                    return sIndexLine.Trim();
                }
            }
        }

        public static string 取指定資料(string sWholeSentence, int iWordPlace)
        {
            string[] aData = null;
            if (sWholeSentence.Trim() == null) { return ""; }
            else
            {
                // Split() with no arguments splits on whitespace characters and keeps empty parts,
                // so double spaces shift positions: "a  b" yields "a", "", "b".
                aData = sWholeSentence.Trim().Split();
                if (aData.GetUpperBound(0) < iWordPlace)
                {
                    return "";
                }
                else
                {
                    return aData[iWordPlace].Trim();
                }
            }
        }

        public static string 取指定資料(string sWholeSentence, int iWordStart, int iWordEnd)
        {
            string[] aData = null;
            string sIndexLine = "";
            int iIndex = 0;

            if (sWholeSentence.Trim() == null) { return ""; }
            else
            {
                aData = sWholeSentence.Trim().Split();
                if (aData.GetUpperBound(0) < iWordEnd)
                {
                    return "";
                }
                else
                {
                    for (iIndex = iWordStart; iIndex <= iWordEnd; iIndex++)
                    {
                        // Parts are joined with one space and the trailing space is trimmed, so "a
                        // b c d" with 1 and 2 gives "b c".
                        sIndexLine = sIndexLine + aData[iIndex] + " ";
                    }
                    return sIndexLine.Trim();
                }
            }
        }


        public static string 取最後資料(string sWholeSentence)
        { //以空白做為分隔符號
            string[] aData;
            if (sWholeSentence.Trim() == null)
            {
                return "";
            }
            else
            {
                aData = sWholeSentence.Trim().Split();
                if (aData.GetUpperBound(0) >= 0)
                {
                    // Reversing puts the last part at index 0. Because the input was trimmed
                    // first, trailing whitespace cannot leave an empty last part: "a b c " gives
                    // "c".
                    Array.Reverse(aData);
                    return aData[0].Trim();
                }
                else
                {
                    return "";
                }
            }
        }

        public static string 取最後資料(string sWholeSentence, params char[] aSplitter)
        {
            string[] aData;
            if (sWholeSentence.Trim() == null)
            {
                return "";
            }
            else
            {
                aData = sWholeSentence.Trim().Split(aSplitter);
                if (aData.GetUpperBound(0) >= 0)
                {
                    // Trim removes only whitespace, so a trailing separator leaves an empty last
                    // part. "C:\dir\" with '\\' gives "", while "C:\dir\f.txt" gives "f.txt".
                    Array.Reverse(aData);
                    return aData[0].Trim();
                }
                else
                {
                    return "";
                }
            }
        }

        public static string 取往後資料(string sWholeSentence, params char[] aSplitter)
        {
            int iIndex = 0;
            int iIndexTemp = 0;
            int iSentenceLength = 0;

            if (string.IsNullOrEmpty(sWholeSentence)) { return ""; }
            else
            {
                foreach (char chr in aSplitter)
                {
                    iIndexTemp = sWholeSentence.IndexOf(chr);
                    // Keeps the smallest index seen, treating the starting 0 as unset. For "a=b:c"
                    // with ':' then '=', ':' sets 3 and '=' at 1 replaces it, so "b:c" is
                    // returned. An absent splitter gives -1, which also wins this comparison and
                    // makes the result "".
                    if ((iIndex > iIndexTemp) || (iIndex == 0 && iIndexTemp > 0))
                    {
                        iIndex = iIndexTemp;
                    }
                }
                iSentenceLength = sWholeSentence.Length;
                if (iIndex < 0 || iIndex == (iSentenceLength + 1))
                {
                    return "";
                }
                else
                {
                    // Starts just after the splitter and runs to the end. "key=value" has '=' at
                    // 3, so Substring starts at 4 with length 9 - 1 - 3 = 5, giving "value".
                    return sWholeSentence.Substring((iIndex + 1), (iSentenceLength - 1 - iIndex)).Trim();
                }
            }
        }

        public static string 取往後資料(string sWholeSentence, short iStartIndex)
        {
            int iSentenceLength = 0;

            if (string.IsNullOrEmpty(sWholeSentence)) { return ""; }
            else
            {
                iSentenceLength = sWholeSentence.Length;
                if (iStartIndex < 0 || iStartIndex == (iSentenceLength + 1))
                {
                    return "";
                }
                else
                {
                    // Returns the text from iStartIndex to the end, trimmed. "abcdef" with 2 gives
                    // "cdef", and a start equal to the length gives "".
                    return sWholeSentence.Substring((int)iStartIndex, (iSentenceLength - (int)iStartIndex)).Trim();
                }
            }
        }

        public static string 取往後資料(string sWholeSentence, char chrSplitter, int iStartIndex)
        {
            int iIndex = 0;
            string[] aLabel = null;
            string sJoined = "";

            if (string.IsNullOrEmpty(sWholeSentence)) { return ""; }
            else
            {
                // The parts are always split on '.'; chrSplitter is used only to join them back,
                // with no separator after the last part.
                aLabel = sWholeSentence.Split('.');
                // A start past the last part returns "", e.g. "a.b" with 2. With '.' as
                // chrSplitter, "a.b.c" with 1 gives "b.c".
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
        }

        public static string 取文件夾路徑(string pathFilePath)
        {

            if (string.IsNullOrEmpty(pathFilePath)) { return ""; }
            else
            {
                // Keeps everything up to and including the last backslash: "C:\dir\f.txt" gives
                // "C:\dir\". A path with no backslash gives "".
                return pathFilePath.Trim().Substring(0, (pathFilePath.Trim().LastIndexOf('\\') + 1));
            }
        }

        public static string 取路徑文件名(string pathFilePath)
        {
            if (string.IsNullOrEmpty(pathFilePath)) { return ""; }
            else
            {
                // Returns the part after the last backslash, or the whole trimmed path when it has
                // none.
                return 取最後資料(pathFilePath,'\\');
            }
        }
    }
}
