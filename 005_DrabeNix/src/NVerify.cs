/*
 * Static predicates that test strings, objects and URLs and return a bool, an index or an
 * NEnum.EXIST. The sentence checks ignore case and match by substring, prefix or suffix; the two
 * that take no sentence argument read the shared NVar.ptSentence. The empty and zero checks treat
 * DBNull like null, and 查是數字 underlies both the zero checks and the IP checks. URL checks lean on
 * NTrim and NExtract helpers. 查網頁存在 and 查遠程文件存在 make live network requests, and the latter writes
 * into the shared NVar.sText and NVar.ERROR_MESSAGE.
 */
using System;
using System.Data;
using System.Text.RegularExpressions;
using NVar = CalvaFen.NVar;

namespace DrabeNix
{
    public static class NVerify
    {
        #region === --------------- 以下關於 關鍵字 ---------------

        /// <summary>
        /// Returns true if any keyword occurs anywhere in NVar.ptSentence, ignoring case; IndexOf
        /// gives -1 when the keyword is absent, so +1 &gt; 0 means found. A blank sentence gives
        /// false, an empty keyword always matches, and a null NVar.ptSentence throws at Trim.
        /// </summary>
        public static bool 查句含字(params string[] aKeyword)
        {
            bool oRetVal = false;

            // The IndexOf below runs only once the sentence is non-blank.
            if (!string.IsNullOrEmpty(NVar.ptSentence.Trim()))
            {
                foreach (string oKeyword in aKeyword)
                {
                    if (NVar.ptSentence.IndexOf(oKeyword, StringComparison.OrdinalIgnoreCase) + 1 > 0)
                    {
                        oRetVal = true;
                    }
                }
            }

            return oRetVal;
        }

        /// <summary>
        /// Mirror of 查句含字 on NVar.ptSentence: it returns true only if no keyword occurs, and a
        /// blank sentence or an empty keyword list also gives true.
        /// </summary>
        public static bool 查句不含字(params string[] aKeyword)
        {
            bool oRetVal = true; // 佔不含檢查時，為真

            if (!string.IsNullOrEmpty(NVar.ptSentence.Trim()))
            {
                foreach (string oKeyword in aKeyword)
                {
                    if (NVar.ptSentence.IndexOf(oKeyword, StringComparison.OrdinalIgnoreCase) + 1 > 0)
                    {
                        oRetVal = false; // 佔含檢查時，為假
                    }
                }
            }

            return oRetVal;
        }

        // 泛用直推版關鍵字檢查 ... 以下關於查句子，進階後將能有效取代普通的查句
        public static bool 查句子含字(string sWholeSentence, params string[] aKeyword)
        {
            // Same test as 查句含字, but on the passed sentence instead of the shared field; for
            // example ("Hello World", "WORLD") gives true. The sentence must not be null.
            bool oRetVal = false;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim()))
            {
                foreach (string oKeyword in aKeyword)
                {
                    if (sWholeSentence.IndexOf(oKeyword, StringComparison.OrdinalIgnoreCase) + 1 > 0)
                    {
                        oRetVal = true;
                    }
                }
            }

            return oRetVal;
        }

        /// <summary>
        /// sKeywordSet is split on cSplitter and each piece is trimmed before matching, so "a, b"
        /// with ',' looks for "a" and "b". Empty pieces from doubled separators trim to "" and
        /// always match.
        /// </summary>
        public static bool 查句子含字組(string sWholeSentence, string sKeywordSet, params char[] cSplitter) // NComms.查資包含
        {
            string[] aKeyword;
            // When no cSplitter is passed, String.Split splits on white space, so "a b" yields "a"
            // and "b".
            aKeyword = sKeywordSet.Split(cSplitter);

            bool oRetVal = false;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim()))
            {
                foreach (string oKeyword in aKeyword)
                {
                    if (sWholeSentence.IndexOf(oKeyword.Trim(), StringComparison.OrdinalIgnoreCase) + 1 > 0)
                    {
                        oRetVal = true;
                    }
                }
            }

            return oRetVal;
        }

        /// <summary>
        /// Returns true unless some keyword occurs in the sentence, ignoring case; ("Hello World",
        /// "xyz", "lo") gives false because "lo" is found.
        /// </summary>
        public static bool 查句子不含字(string sWholeSentence, params string[] aKeyword)
        {
            bool oRetVal = true; // 佔不含檢查時，為真

            if (!string.IsNullOrEmpty(sWholeSentence.Trim()))
            {
                foreach (string oKeyword in aKeyword)
                {
                    if (sWholeSentence.IndexOf(oKeyword, StringComparison.OrdinalIgnoreCase) + 1 > 0)
                    {
                        oRetVal = false; // 佔含檢查時，為假
                    }
                }
            }

            return oRetVal;
        }

        /// <summary>
        /// Compares the whole trimmed string against each word, not a substring, and returns true
        /// if any word matches. With bCaseSensitive false, both sides go through culture-sensitive
        /// ToLower, so ("ABC ", false, "abc") gives true. A blank sString gives false even when ""
        /// is among the words.
        /// </summary>
        public static bool 查字等於字(string sString, bool bCaseSensitive, params string[] aSameAsWord)
        {
            bool oRetVal = false;

            if (!string.IsNullOrEmpty(sString.Trim()))
            {
                foreach (string oSameAsWord in aSameAsWord)
                {
                    if (bCaseSensitive) // 大小寫不無關時，字等於字 ==
                    {
                        if (sString.Trim() == oSameAsWord.Trim()) { oRetVal = true; }
                    }
                    else
                    {
                        if (sString.Trim().ToLower() == oSameAsWord.Trim().ToLower()) { oRetVal = true; }
                    }
                }
            }

            return oRetVal;
        }

        /// <summary>
        /// Returns true as soon as any one word differs from sString, so ("a", true, "a", "b")
        /// gives true because of "b". It gives false only when sString equals every word, the list
        /// is empty, or sString is blank.
        /// </summary>
        public static bool 查字不等於字(string sString, bool bCaseSensitive, params string[] aNotSameAsWord)
        {
            bool oRetVal = false;

            if (!string.IsNullOrEmpty(sString.Trim()))
            {
                foreach (string oNotSameAsWord in aNotSameAsWord)
                {
                    if (bCaseSensitive) // 大小寫不無關時，字不等於字 !=
                    {
                        if (sString.Trim() != oNotSameAsWord.Trim()) { oRetVal = true; }
                    }
                    else
                    {
                        if (sString.Trim().ToLower() != oNotSameAsWord.Trim().ToLower()) { oRetVal = true; }
                    }
                }
            }

            return oRetVal;
        }

        /// <summary>
        /// The sentence is lowered and trimmed, but the keyword is only lowered. Leading spaces in
        /// the sentence are therefore ignored, while those in a keyword must match; ("  Hello",
        /// "he") gives true. StartsWith here uses the current culture.
        /// </summary>
        public static bool 查句子前端含字(string sWholeSentence, params string[] aKeyword)
        {
            bool oRetVal = false;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim()))
            {
                foreach (string oKeyword in aKeyword)
                {
                    if (sWholeSentence.ToLower().Trim().StartsWith(oKeyword.ToLower())) // 忽略大小寫
                    {
                        oRetVal = true;
                    }
                }
            }

            return oRetVal;
        }

        /// <summary>
        /// Gives the exact opposite of 查句子前端含字 for the same input, including true for a blank
        /// sentence.
        /// </summary>
        public static bool 查句子前端不含字(string sWholeSentence, params string[] aKeyword)
        {
            bool oRetVal = true;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim()))
            {
                foreach (string oKeyword in aKeyword)
                {
                    if (sWholeSentence.ToLower().Trim().StartsWith(oKeyword.ToLower())) // 忽略大小寫
                    {
                        oRetVal = false;
                    }
                }
            }

            return oRetVal;
        }

        /// <summary>
        /// Like 查句子前端含字 but tests the end; ("file.PDF ", ".pdf") gives true because the trailing
        /// space is trimmed and the case is lowered.
        /// </summary>
        public static bool 查句子後端含字(string sWholeSentence, params string[] aKeyword)
        {
            bool oRetVal = false;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim()))
            {
                foreach (string oKeyword in aKeyword)
                {
                    if (sWholeSentence.ToLower().Trim().EndsWith(oKeyword.ToLower())) // 忽略大小寫
                    {
                        oRetVal = true;
                    }
                }
            }

            return oRetVal;
        }

        /// <summary>
        /// Gives the exact opposite of 查句子後端含字 for the same input.
        /// </summary>
        public static bool 查句子後端不含字(string sWholeSentence, params string[] aKeyword)
        {
            bool oRetVal = true;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim()))
            {
                foreach (string oKeyword in aKeyword)
                {
                    if (sWholeSentence.ToLower().Trim().EndsWith(oKeyword.ToLower())) // 忽略大小寫
                    {
                        oRetVal = false;
                    }
                }
            }

            return oRetVal;
        }

        #endregion

        #region === --------------- 以下關於 查是 查非 ---------------

        /// <summary>
        /// Treats null, DBNull, a value whose text trims to empty, and a lone "-" as empty; " - "
        /// gives true, "0" gives false. Convert.ToString turns non-string values such as numbers
        /// into text first.
        /// </summary>
        public static bool 查是無減或空(object oObject) // 提供此則，以配合 查資料表
        {
            if (Convert.IsDBNull(oObject) || (oObject == null))
            {
                return true;
            }
            else
            {
                if (string.IsNullOrEmpty(Convert.ToString(oObject).Trim()) || (Convert.ToString(oObject).Trim() == "-"))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// Same as 查是無減或空 except that "-" counts as a value here, so "-" gives false.
        /// </summary>
        public static bool 查是無或空(object oObject)
        {
            if (Convert.IsDBNull(oObject) || (oObject == null))
            {
                return true;
            }
            else
            {
                if (string.IsNullOrEmpty(Convert.ToString(oObject).Trim()))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// Exact negation of 查是無減或空.
        /// </summary>
        public static bool 查非無減非空(object oObject) // 提供此則，以配合 查資料表
        {
            if (Convert.IsDBNull(oObject) || (oObject == null))
            {
                return false;
            }
            else
            {
                if (string.IsNullOrEmpty(Convert.ToString(oObject).Trim()) || (Convert.ToString(oObject).Trim() == "-"))
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
        }

        /// <summary>
        /// Exact negation of 查是無或空; the URL and e-mail format checks below use it as their null and
        /// blank guard.
        /// </summary>
        public static bool 查非無非空(object oObject)
        {
            if (Convert.IsDBNull(oObject) || (oObject == null))
            {
                return false;
            }
            else
            {
                if (string.IsNullOrEmpty(Convert.ToString(oObject).Trim()))
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
        }

        /// <summary>
        /// True for null, DBNull, and any value that 查是數字 accepts and that converts to decimal
        /// zero, such as 0, "0.00" or a bool false. A non-numeric value such as "abc" gives false.
        /// </summary>
        public static bool 查是無或零(object oObject)
        {
            if (Convert.IsDBNull(oObject) || (oObject == null))
            {
                return true;
            }
            else
            {
                if (查是數字(oObject))
                {
                    if (Convert.ToDecimal(oObject) == 0) { return true; } else { return false; }
                }
                else
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// This is not a plain negation of 查是無或零: a non-numeric value gives false here too, so
        /// "abc" fails both. A bool true converts to 1 and passes.
        /// </summary>
        public static bool 查非無非零(object oObject)
        {
            if (Convert.IsDBNull(oObject) || (oObject == null))
            {
                return false;
            }
            else
            {
                if (查是數字(oObject))
                {
                    if (Convert.ToDecimal(oObject) == 0) { return false; } else { return true; }
                }
                else
                {
                    return false;
                }
            }
        }

        #endregion

        #region === --------------- 以下關於 網址 ---------------

        /// <summary>
        /// Downloads the whole resource with a GET and returns true if that finishes. Any
        /// exception, whether an HTTP error status, a malformed URL or a network failure, gives
        /// false.
        /// </summary>
        public static bool 查網頁存在(string iurlURL)
        {
            var oWebClient = new System.Net.WebClient();

            try
            {
                oWebClient.DownloadData(iurlURL);
                return true;
            }
            catch
            {
                return false;
            }
        }

        public static NEnum.EXIST 查遠程文件存在(string iurlURL)
        {
            if (!string.IsNullOrEmpty(iurlURL.Trim()))
            {
                // The URL is lowered for the compare below, so it is case-insensitive, while the
                // server gets the path as given.
                var sRequestURL = iurlURL;
                iurlURL = iurlURL.ToLower();

                try
                {
                    var oWebRequest = (System.Net.HttpWebRequest)System.Net.HttpWebRequest.Create(sRequestURL);
                    oWebRequest.Method = "HEAD";

                    // GetResponse throws WebException for error statuses, so a 404 and other
                    // failures reach the catch below.
                    var oWebResponse = (System.Net.HttpWebResponse)oWebRequest.GetResponse();

                    if (iurlURL.Trim().EndsWith("/"))
                    {
                        NVar.sText = Convert.ToString(oWebResponse.ResponseUri).ToLower();
                    }
                    else
                    {
                        if (Convert.ToString(oWebResponse.ResponseUri).Trim().EndsWith("/"))
                        {
                            NVar.sText = NTrim.除最後資料(Convert.ToString(oWebResponse.ResponseUri).Trim(), '/').ToLower();
                        }
                        else
                        {
                            NVar.sText = Convert.ToString(oWebResponse.ResponseUri).ToLower();
                        }
                    }

                    oWebResponse.Close();

                    // 以下兩者相符才是YES，有跳轉但一致才是NO，若有跳轉且網域不符則是Redirect

                    if (NVar.sText == iurlURL.Trim())
                    {
                        return NEnum.EXIST.Yes;
                    }
                    else
                    {
                        if (NExtract.取淨網域(NVar.sText) == NExtract.取淨網域(iurlURL.Trim()))
                        {
                            return NEnum.EXIST.No;
                        }
                        else
                        {
                            NVar.ERROR_MESSAGE = NExtract.取淨網域(NVar.sText);
                            return NEnum.EXIST.Redirect;
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Only an exception message containing "404" is reported as No; timeouts,
                    // name-resolution failures and other statuses give Err.
                    NVar.ERROR_MESSAGE = ex.Message;
                    if (查句子含字(NVar.ERROR_MESSAGE, new string[] { "404" })) // 404錯誤才算是沒有或掛了
                    {
                        return NEnum.EXIST.No;
                    }
                    else
                    {
                        return NEnum.EXIST.Err;
                    }
                }
            }
            else
            {
                // A blank URL gives No without any request; a null URL throws at Trim above.
                return NEnum.EXIST.No;
            }
        }

        /// <summary>
        /// With bRequireLeading, the text must start with http, https, ftp or ftps, then "://" and
        /// a dotted host. Without it the pattern is unanchored, so any dotted run anywhere matches;
        /// "see a.b" gives true. Neither pattern is anchored at the end, so trailing characters
        /// outside the allowed set do not fail the match.
        /// </summary>
        public static bool 查網址格式(string iurlURL, bool bRequireLeading = true)
        {
            if (查非無非空(iurlURL))
            {
                var sPattern = @"";

                if (bRequireLeading) // 前端有網域名稱識別
                {
                    sPattern = @"^(ht|f)tp(s)?://([\w-]+\.)+[\w-]+(/[\w- ./?%&=]*)?";
                }
                else // 前端無網域名稱識別
                {
                    sPattern = @"([\w-]+\.)+[\w-]+(/[\w- ./?%&=]*)?";

                    Regex.Replace(iurlURL, @"http://|https://|ftp://|ftps://", "", RegexOptions.IgnoreCase);
                }

                if (Regex.IsMatch(NTrim.除往後資料(iurlURL.Trim(), '?', false), sPattern, RegexOptions.IgnoreCase))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Needs at least one dot, then checks each dot-separated label: 1 to 63 characters, no
        /// leading or trailing hyphen, and none of the listed characters, which include space and
        /// underscore. One bad label sets Result and makes the method return false. "my-site.com"
        /// passes; "-a.com", "a..com" and "a.com." fail on a hyphen or an empty label.
        /// </summary>
        public static bool 查網域格式(string iURLRoot)
        {
            if (查句子含字(iURLRoot, new string[] { "." }))
            {
                var Result = false;

                foreach (string DomainsItem in iURLRoot.Trim().Split(new char[] { '.' }))
                {
                    if ((DomainsItem.Length > 63) || (DomainsItem.Length < 1)) // 文件名長度不內於 63 或 1
                    {
                        Result = true;
                    }

                    if (DomainsItem.StartsWith("-") || DomainsItem.EndsWith("-")) // 非 中線 開頭或結尾 
                    {
                        Result = true;
                    }

                    if (查句子含字(DomainsItem.Trim(), " ", "~", "`", "!", "@", "#", "$", "%", "^", "&", "*", "(", ")", "_", "+", "=", "{", "[", "}", "]", "|", "\\", ":", ";", "chr(34)", "'", "<", ",", ">", "?", "/")) // 非 非法字
                    {
                        Result = true;
                    }
                }

                if (Result)
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
            else
            {
                return false;
            }
        }

        public static bool 查是IP網域(string iURLRoot)
        {
            iURLRoot = NTrim.除最後往後資料(iURLRoot, ':', false); // 去除可能埠號

            var aIPUrlItem = iURLRoot.Trim().Split(new char[] { '.' }); // 暫存
            var Result = true;

            foreach (string IPUrlItem in aIPUrlItem)
            {
                if (!查是數字(IPUrlItem))
                {
                    Result = false;
                }
            }

            if (aIPUrlItem.GetUpperBound(0) == 3) // 若只有四組且全為數字
            {
                return Result;
            }
            else
            {
                return false;
            } // 非IP數字格式
        }

        public static bool 查電郵址格式(string iurlEmail)
        {
            if (查非無非空(iurlEmail))
            {
                if (Regex.IsMatch(iurlEmail.Trim(), @"^(?(\"")(\"".+?\""@)|(([0-9a-zA-Z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-zA-Z])@))(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,6}))$", RegexOptions.IgnoreCase))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Tests only the last '/'-separated piece from NExtract.取最後資料 for any listed substring,
        /// ignoring case. "page.HTML" and "default.aspx" match through ".htm" and ".asp", and any
        /// "?" counts.
        /// </summary>
        public static bool 查網址含網頁(string iurlURL)
        {
            if (string.IsNullOrEmpty(iurlURL))
            {
                return false;
            }
            else
            {
                if (查句子含字(NExtract.取最後資料(iurlURL, new char[] { '/' }), new string[] { ".htm", ".asp", ".js", ".cgi", ".php", ".cfm", ".do", "?" }))
                {
                    return true;
                }
                else
                {
                    return false;
                } // 不是網頁檔
            }
        }

        /// <summary>
        /// Gives false for a URL ending in "/". Otherwise the last piece must end with
        /// fileExtension, compared case-sensitively, so ".pdf" does not match "A.PDF"; a null URL
        /// throws at Trim.
        /// </summary>
        public static bool 查網址含文件名(string iurlURL, string fileExtension)
        {
            if (iurlURL.Trim().EndsWith("/"))
            {
                return false;
            } // 非文件
            else
            {
                iurlURL = NExtract.取最後資料(iurlURL.Trim(), new char[] { '/' });
                if (iurlURL.EndsWith(fileExtension))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// A URL ending in "/" is never treated as a file, whatever its earlier segments contain.
        /// </summary>
        public static bool 查網址含文件(string iurlURL)
        {
            if (iurlURL.Trim().EndsWith("/"))
            {
                return false;
            } // 非文件
            else
            {
                iurlURL = NExtract.取最後資料(iurlURL.Trim(), new char[] { '/' }); // 取最後跟隨含 "." 即視為為一實際檔檔案
                if (!string.IsNullOrEmpty(NExtract.取最後資料(iurlURL.Trim(), new char[] { '.' }).Trim()))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// True when the 取淨網域 of one URL occurs, ignoring case, inside that of the other. The test
        /// runs both ways, so argument order does not matter; a blank argument gives false.
        /// </summary>
        public static bool 查網址相關連(string iurlURL1, string iurlURL2)
        {
            if (string.IsNullOrEmpty(iurlURL1.Trim()) || string.IsNullOrEmpty(iurlURL2.Trim()))
            {
                return false;
            }
            else
            {
                if (查句子含字(NExtract.取淨網域(iurlURL1), NExtract.取淨網域(iurlURL2)) || 查句子含字(NExtract.取淨網域(iurlURL2), NExtract.取淨網域(iurlURL1)))
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }

        public static bool 查IPv4格式(string sIP)
        {
            if (!string.IsNullOrEmpty(sIP.Trim()))
            {
                sIP = NTrim.除最後往後資料(sIP, ':', false); // 去除可能埠號

                var aIPUrlItem = sIP.Trim().Split(new char[] { '.' }); // 暫存

                if (aIPUrlItem.GetUpperBound(0) != 3) { return false; } // 非IP數字格式

                foreach (string IPUrlItem in aIPUrlItem)
                {
                    if (查是數字(IPUrlItem))
                    { // IP JA 必須為數字格式
                        // A part such as "1.5" or "True" that 查是數字 still accepts fails the
                        // integer parse and is rejected.
                        int iPart;
                        if (int.TryParse(IPUrlItem, out iPart) && iPart >= 0 && iPart <= 255) { }
                        else { return false; } // 非 有效 IP 值
                    }
                    else { return false; } // 支IP之數字資料非為數字值
                }

                return true;
            }
            else { return false; } // 空字串或未輸入任何字
        }

        /// <summary>
        /// Relative tolerance: the check passes when the gap is at most dExpected times cTolerance.
        /// Expected 100, actual 104, tolerance 0.05 gives 4 &lt;= 5, true; actual 106 gives false.
        /// A dExpected of zero or below always gives false.
        /// </summary>
        public static bool 查在誤差內(decimal dExpected, decimal dActual, decimal cTolerance) // 查在某誤差值內
        {
            if (dExpected > 0) // 分母不可為零
            {
                if (Math.Abs(dExpected - dActual) <= dExpected * cTolerance)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else { return false; }
        }

        #endregion

        /// <summary>
        /// The value is turned into text with Convert.ToString and parsed back with
        /// DateTime.TryParse under the current culture, so the accepted formats depend on that
        /// culture. DBNull becomes "" and gives false.
        /// </summary>
        public static bool 查是日期(object oDate)
        {
            if (oDate == null) { return false; } // 此句為必要 ... 以下依然可能沒有捕捉日期而導致錯誤

            DateTime DateTemp = default(DateTime);

            return DateTime.TryParse(Convert.ToString(oDate), out DateTemp);
        }

        /// <summary>
        /// Accepts text that double.TryParse reads under the current culture, which includes signs,
        /// exponents and group separators. bool.TryParse also lets "True" and "False" through.
        /// DBNull becomes "" and gives false.
        /// </summary>
        public static bool 查是數字(object oNumber)
        {
            if (oNumber == null) { return false; } // 此句為必要 ... 以下依然可能沒有捕捉數字而導致錯誤

            double DoubleTemp = 0.0;

            if (double.TryParse(Convert.ToString(oNumber), out DoubleTemp)) { return true; } // 尚無法 100% 確定

            bool BoolTemp = false;

            if (bool.TryParse(Convert.ToString(oNumber), out BoolTemp)) { return true; }

            return false;
        }

        /// <summary>
        /// Returns the index of the first keyword, in sKeywordSet order, found anywhere in the
        /// sentence, ignoring case. If none is found, the loop runs out and returns the keyword
        /// count; a blank sentence returns -1. ("red apple", "blue,apple", ',') gives 1, and
        /// ("red", "blue,green", ',') gives 2.
        /// </summary>
        public static int 析句子含字組_優先號(string sWholeSentence, string sKeywordSet, params char[] cSplitter) // NComms.查資包含
        {
            string[] aKeyword;
            int RetValue = -1;
            aKeyword = sKeywordSet.Split(cSplitter);

            if (!string.IsNullOrEmpty(sWholeSentence.Trim()))
            {
                for (RetValue = 0; RetValue <= aKeyword.GetUpperBound(0); RetValue++)
                {
                    if (sWholeSentence.IndexOf(aKeyword[RetValue].Trim(), StringComparison.OrdinalIgnoreCase) + 1 > 0)
                    {
                        break;
                    }
                }
            }

            return RetValue;
        }
    }
}
