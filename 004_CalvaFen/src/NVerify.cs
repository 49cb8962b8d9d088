/*
 * Static predicates that check text, values and network addresses and return a flag or small
 * result. The keyword checks use case-insensitive substring, prefix or suffix tests and visit
 * every keyword without stopping early; 查句含字 and 查句不含字 read the shared NVar.ptSentence instead of
 * a parameter. The empty and zero checks treat null and DBNull as missing, and the numeric checks
 * go through 查是數字. Address checks combine regular expressions with helpers from NTrim and
 * NExtract, and 查遠程文件存在 writes its findings into NVar.sText and NVar.ERROR_MESSAGE.
 */
using System;
using System.Data;
using System.Windows.Forms;
using System.Net;
using CalvaFen;
using System.Text.RegularExpressions;

namespace CalvaFen {
    public static class NVerify {

        /// <summary>
        /// True when NVar.ptSentence contains any keyword, ignoring case; "IndexOf + 1 &gt; 0" is
        /// simply "index &gt;= 0". A whitespace-only sentence gives false. NVar.ptSentence must not
        /// be null because Trim is called on it, and an empty keyword matches any non-blank
        /// sentence since IndexOf("") is 0.
        /// </summary>
        public static bool 查句含字(params string[] aKeyword) {
            bool b = false;

            if (!string.IsNullOrEmpty(NVar.ptSentence.Trim())) {
                foreach (string s in aKeyword) {
                    if (NVar.ptSentence.IndexOf(s, StringComparison.OrdinalIgnoreCase) + 1 > 0) {
                        b = true;
                    }
                }
            }

            return b;
        }
        /// <summary>
        /// Inverse of 查句含字: false as soon as any keyword occurs, and true for a blank sentence.
        /// </summary>
        public static bool 查句不含字(params string[] aKeyword) {
            bool b = true;

            if (!string.IsNullOrEmpty(NVar.ptSentence.Trim())) {
                foreach (string s in aKeyword) {
                    if (NVar.ptSentence.IndexOf(s, StringComparison.OrdinalIgnoreCase) + 1 > 0) {
                        b = false;
                    }
                }
            }

            return b;
        }
        /// <summary>
        /// Same test on a supplied sentence, e.g. ("Hello World", "WORLD") finds index 6 and
        /// returns true.
        /// </summary>
        public static bool 查句子含字(string sWholeSentence, params string[] aKeyword) {
            bool b = false;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim())) {
                foreach (string s in aKeyword) {
                    if (sWholeSentence.IndexOf(s, StringComparison.OrdinalIgnoreCase) + 1 > 0) {
                        b = true;
                    }
                }
            }

            return b;
        }
        public static bool 查句子含字組(string sWholeSentence, string sKeywordSet, params char[] cSplitter) {
            string[] aKeyword = null;
            // Each piece is trimmed before the search, so "foo, bar" split on ',' searches for
            // "foo" and "bar"; an empty piece from "a,,b" matches any non-blank sentence.
            aKeyword = sKeywordSet.Split(cSplitter);

            bool b = false;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim())) {
                foreach (string s in aKeyword) {
                    if (sWholeSentence.IndexOf(s.Trim(), StringComparison.OrdinalIgnoreCase) + 1 > 0) {
                        b = true;
                    }
                }
            }

            return b;
        }
        /// <summary>
        /// True only when no keyword occurs anywhere in the sentence; a blank sentence also returns
        /// true.
        /// </summary>
        public static bool 查句子不含字(string sWholeSentence, params string[] aKeyword) {
            bool b = true;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim())) {
                foreach (string s in aKeyword) {
                    if (sWholeSentence.IndexOf(s, StringComparison.OrdinalIgnoreCase) + 1 > 0) {
                        b = false;
                    }
                }
            }

            return b;
        }
        /// <summary>
        /// Compares trimmed values, lowering both sides when case is ignored; e.g. (" Abc ", false,
        /// "abc") is true. A blank input string returns false.
        /// </summary>
        public static bool 查字等於字(string sString, bool bCaseSensitive, params string[] aSameAsWord) {
            bool b = false;

            if (!string.IsNullOrEmpty(sString.Trim())) {
                foreach (string s in aSameAsWord) {
                    if (bCaseSensitive) {
                        if (sString.Trim() == s.Trim()) {
                            b = true;
                        }
                    }
                    else {
                        if (sString.Trim().ToLower() == s.Trim().ToLower()) {
                            b = true;
                        }
                    }
                }
            }

            return b;
        }
        /// <summary>
        /// True when the trimmed string differs from at least one listed word, so ("a", false, "a",
        /// "b") returns true because of "b"; a blank input returns false.
        /// </summary>
        public static bool 查字不等於字(string sString, bool bCaseSensitive, params string[] aNotSameAsWord) {
            bool b = false;

            if (!string.IsNullOrEmpty(sString.Trim())) {
                foreach (string s in aNotSameAsWord) {
                    if (bCaseSensitive) {
                        if (sString.Trim() != s.Trim()) {
                            b = true;
                        }
                    }
                    else {
                        if (sString.Trim().ToLower() != s.Trim().ToLower()) {
                            b = true;
                        }
                    }
                }
            }

            return b;
        }
        public static bool 查句子前端含字(string sWholeSentence, params string[] aKeyword) {
            bool b = false;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim())) {
                foreach (string s in aKeyword) {
                    // Only the sentence is trimmed; the keyword is lowered but not trimmed, so ("
                    // Hello", "he") is true while (" Hello", " he") is false.
                    if (sWholeSentence.ToLower().Trim().StartsWith(s.ToLower())) {
                        b = true;
                    }
                }
            }

            return b;
        }
        /// <summary>
        /// True when the sentence starts with none of the keywords; a blank sentence returns true.
        /// </summary>
        public static bool 查句子前端不含字(string sWholeSentence, params string[] aKeyword) {
            bool b = true;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim())) {
                foreach (string s in aKeyword) {
                    if (sWholeSentence.ToLower().Trim().StartsWith(s.ToLower())) {
                        b = false;
                    }
                }
            }

            return b;
        }
        /// <summary>
        /// Suffix counterpart of 查句子前端含字, e.g. ("Report.PDF ", ".pdf") is true after lowering and
        /// trimming.
        /// </summary>
        public static bool 查句子後端含字(string sWholeSentence, params string[] aKeyword) {
            bool b = false;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim())) {
                foreach (string s in aKeyword) {
                    if (sWholeSentence.ToLower().Trim().EndsWith(s.ToLower())) {
                        b = true;
                    }
                }
            }

            return b;
        }
        /// <summary>
        /// True when the sentence ends with none of the keywords; a blank sentence returns true.
        /// </summary>
        public static bool 查句子後端不含字(string sWholeSentence, params string[] aKeyword) {
            bool b = true;

            if (!string.IsNullOrEmpty(sWholeSentence.Trim())) {
                foreach (string s in aKeyword) {
                    if (sWholeSentence.ToLower().Trim().EndsWith(s.ToLower())) {
                        b = false;
                    }
                }
            }

            return b;
        }
        /// <summary>
        /// True for null, DBNull, text that trims to empty, or text that trims to "-"; any other
        /// value, including 0, is false.
        /// </summary>
        public static bool 查是無減或空(object oObject) {

            if (System.Convert.IsDBNull(oObject) || oObject == null) {
                return true;
            }

            if (string.IsNullOrEmpty(System.Convert.ToString(oObject).Trim()) || System.Convert.ToString(oObject).Trim() == "-") {
                return true;
            }

            return false;

        }
        /// <summary>
        /// Like 查是無減或空 but "-" counts as a value.
        /// </summary>
        public static bool 查是無或空(object oObject) {

            if (System.Convert.IsDBNull(oObject) || oObject == null) {
                return true;
            }

            if (string.IsNullOrEmpty(System.Convert.ToString(oObject).Trim())) {
                return true;
            }

            return false;

        }
        /// <summary>
        /// Exact negation of 查是無減或空.
        /// </summary>
        public static bool 查非無減非空(object oObject) {

            if (System.Convert.IsDBNull(oObject) || oObject == null) {
                return false;
            }

            if (string.IsNullOrEmpty(System.Convert.ToString(oObject).Trim()) || System.Convert.ToString(oObject).Trim() == "-") {
                return false;
            }

            return true;

        }
        /// <summary>
        /// Exact negation of 查是無或空.
        /// </summary>
        public static bool 查非無非空(object oObject) {

            if (System.Convert.IsDBNull(oObject) || oObject == null) {
                return false;
            }

            if (string.IsNullOrEmpty(System.Convert.ToString(oObject).Trim())) {
                return false;
            }

            return true;

        }
        /// <summary>
        /// Null and DBNull count as zero, numeric values are compared as decimals so "0.00" is
        /// zero, and any non-numeric input, including an empty string, returns false.
        /// </summary>
        public static bool 查是無或零(object oObject) {

            if (System.Convert.IsDBNull(oObject) || oObject == null) {
                return true;
            }

            if (查是數字(oObject)) {
                // This get rid of if the value is found in the form of "0.00"
                if (System.Convert.ToDecimal(oObject) == 0) {
                    return true;
                }
                else {
                    return false;
                }
            }
            else {
                return false;
            }

        }
        /// <summary>
        /// Null, DBNull and non-numeric input all return false; a numeric value is true only when
        /// its decimal value is non-zero, e.g. "0.5" is true.
        /// </summary>
        public static bool 查非無非零(object oObject) {

            if (System.Convert.IsDBNull(oObject) || oObject == null) {
                return false;
            }

            if (查是數字(oObject)) {
                // This get rid of if the value is found in the form of "0.00"
                if (System.Convert.ToDecimal(oObject) == 0) {
                    return false;
                }
                else {
                    return true;
                }
            }
            else {
                return false;
            }

        }
        /// <summary>
        /// Downloads the whole response body with a GET; any exception, such as a malformed
        /// address, a network failure or an HTTP error status, returns false.
        /// </summary>
        public static bool 查網頁存在(string iurlURL) {
            WebClient client = new WebClient();

            try {
                client.DownloadData(iurlURL);
                return true;
            }
            catch {
                return false;
            }
        }
        /// <summary>
        /// Sends a HEAD request and compares the final response address with the request, both
        /// lowered. An exact match gives Yes; same host per NExtract.取淨網域 gives No; another host
        /// gives Redirect with that host in NVar.ERROR_MESSAGE. On an exception the message is
        /// stored, and a message containing "404" gives No, otherwise Err. A blank address returns
        /// No without a request.
        /// </summary>
        public static NEnum.EXIST 查遠程文件存在(string iurlURL) {
            if (!string.IsNullOrEmpty(iurlURL.Trim())) {
                // Lowered so it can be compared with the lowered response address. The request
                // itself uses the address as given.
                string sRequestURL = iurlURL;
                iurlURL = iurlURL.ToLower();

                try {
                    var httpRequest = (HttpWebRequest)WebRequest.Create(sRequestURL);
                    httpRequest.Method = "HEAD";

                    var httpResponse = (HttpWebResponse)httpRequest.GetResponse();

                    // When the request ends with '/', the response address is kept whole; when
                    // only the response ends with '/', it goes through NTrim.除最後資料 with '/' before
                    // comparison.
                    if (iurlURL.Trim().EndsWith("/")) {
                        NVar.sText = Convert.ToString(httpResponse.ResponseUri).ToLower();
                    }
                    else if(Convert.ToString(httpResponse.ResponseUri).Trim().EndsWith("/")) {
                        NVar.sText = NTrim.除最後資料(Convert.ToString(httpResponse.ResponseUri).Trim(), '/').ToLower();
                    }
                    else {
                        NVar.sText = Convert.ToString(httpResponse.ResponseUri).ToLower();
                    }

                    // The response is closed before comparing; only the saved NVar.sText is used
                    // afterwards.
                    httpResponse.Close();

                    if (NVar.sText == iurlURL.Trim()) {
                        return NEnum.EXIST.Yes;
                    }
                    else if(NExtract.取淨網域(NVar.sText) == NExtract.取淨網域(iurlURL.Trim())) {
                        return NEnum.EXIST.No;
                    }
                    else {
                        NVar.ERROR_MESSAGE = NExtract.取淨網域(NVar.sText);
                        return NEnum.EXIST.Redirect;
                    }
                }
                catch (Exception ex) {
                    NVar.ERROR_MESSAGE = ex.Message;

                    if (查句子含字(NVar.ERROR_MESSAGE, "404")) {
                        return NEnum.EXIST.No;
                    }
                    else {
                        return NEnum.EXIST.Err;
                    }
                }
            }
            else {
                return NEnum.EXIST.No;
            }
        }
        public static bool 查網址格式(string iurlURL, bool bRequireLeading = true) {
            if (查非無非空(iurlURL)) {
                string sPattern = null;

                if (bRequireLeading) {
                    sPattern = @"^(ht|f)tp(s)?://([\w-]+\.)+[\w-]+(/[\w- ./?%&=]*)?";
                }
                else {
                    sPattern = @"([\w-]+\.)+[\w-]+(/[\w- ./?%&=]*)?";
                    Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://", "", RegexOptions.IgnoreCase);
                }

                // The trimmed address passes through NTrim.除往後資料 with '?' before matching; the
                // pattern has no end anchor, so trailing text after a valid prefix does not cause
                // a failure.
                if (Regex.IsMatch(NTrim.除往後資料(iurlURL.Trim(), '?', false), sPattern, RegexOptions.IgnoreCase)) {
                    return true;
                }
                else {
                    return false;
                }
            }
            else {
                return false;
            }
        }
        /// <summary>
        /// Needs at least one '.'; every label between dots must be 1 to 63 characters, must not
        /// begin or end with '-', and must contain none of the listed characters, underscore
        /// included. "my-site.test" passes, while "-a.test" and "a..test" (empty label) fail.
        /// </summary>
        public static bool 查網域格式(string iURLRoot) {
            if (查句子含字(iURLRoot, ".")) {
                string[] aLabel = null;
                bool b = false;

                aLabel = iURLRoot.Trim().Split('.');

                foreach (string sLabel in aLabel) {
                    if (sLabel.Length > 63 || sLabel.Length < 1) {
                        b = true;
                    }

                    if (sLabel.StartsWith("-") || sLabel.EndsWith("-")) {
                        b = true;
                    }

                    if (查句子含字(sLabel.Trim(), " ", "~", "`", "!", "@", "#", "$", "%", "^", "&", "*", "(", ")", "_", "+", "=", "{", "[", "}", "]", "|", @"\", ":", ";", "\"", "'", "<", ",", ">", "?", "/")) {
                        b = true;
                    }
                }

                if (b) {
                    return false;
                }
                else {
                    return true;
                }
            }
            else {
                return false;
            }
        }
        public static bool 查是IP網域(string iURLRoot) {
            // The text after the last ':' is handled by NTrim.除最後往後資料 so that an address with a
            // port can be checked.
            iURLRoot = NTrim.除最後往後資料(iURLRoot, ':', false);

            string[] aPart = null;
            bool b = true;

            aPart = iURLRoot.Trim().Split('.');

            if (aPart.GetUpperBound(0) == 3) {
                foreach (string sPart in aPart) {
                    if (查是數字(sPart) == false) {
                        b = false;
                    }
                }

                return b;
            }
            else {
                return false;
            }
        }
        public static bool 查電郵址格式(string iurlEmail) {
            if (查非無非空(iurlEmail)) {
                // The local part is either quoted or starts and ends with a letter or digit with
                // no consecutive dots; the domain is either a bracketed dotted-number literal or
                // labels followed by a top level of 2 to 6 letters.
                if (Regex.IsMatch(iurlEmail.Trim(), @"^(?("")("".+?""@)|(([0-9a-zA-Z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-zA-Z])@))(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,6}))$", RegexOptions.IgnoreCase)) {
                    return true;
                }
                else {
                    return false;
                }
            }
            else {
                return false;
            }
        }
        public static bool 查網址含網頁(string iurlURL) {
            if(string.IsNullOrEmpty(iurlURL)) { return false; }

            // Substring test on the last '/' segment, so it also matches longer extensions such as
            // ".json" through ".js" or ".docx" through ".do", and any '?' counts.
            if (查句子含字(NExtract.取最後資料(iurlURL, '/'),
                            ".htm",
                            ".asp",
                            ".js",
                            ".cgi",
                            ".php",
                            ".cfm",
                            ".do",
                            "?")) {
                return true;
            }
            else {
                return false;
            }
        }
        /// <summary>
        /// An address ending in '/' never names a file; otherwise the last segment must end with
        /// fileExtension using the default, case-sensitive EndsWith.
        /// </summary>
        public static bool 查網址含文件名(string iurlURL, string fileExtension) {
            if (iurlURL.Trim().EndsWith("/")) {
                return false;
            }

            iurlURL = NExtract.取最後資料(iurlURL.Trim(), '/');

            if (iurlURL.EndsWith(fileExtension)) {
                return true;
            }
            else {
                return false;
            }
        }
        /// <summary>
        /// True when the text after the last '.' in the final '/' segment is non-blank; an address
        /// ending in '/' returns false.
        /// </summary>
        public static bool 查網址含文件(string iurlURL) {
            if (iurlURL.Trim().EndsWith("/")) {
                return false;
            }

            iurlURL = NExtract.取最後資料(iurlURL.Trim(), '/');

            if (!string.IsNullOrEmpty(NExtract.取最後資料(iurlURL.Trim(), '.').Trim())) {
                return true;
            }
            else {
                return false;
            }
        }
        public static bool 查網址相關連(string iurlURL1, string iurlURL2) {
            if (string.IsNullOrEmpty(iurlURL1.Trim()) || string.IsNullOrEmpty(iurlURL2.Trim())) {
                return false;
            }

            // Related when either value from NExtract.取淨網域 contains the other, ignoring case, so a
            // host and a subdomain of it count as related.
            if (查句子含字(NExtract.取淨網域(iurlURL1), NExtract.取淨網域(iurlURL2)) || 查句子含字(NExtract.取淨網域(iurlURL2), NExtract.取淨網域(iurlURL1))) {
                return true;
            }
            else {
                return false;
            }
        }
        public static bool 查IPv4格式(string sIP) {
            if (!string.IsNullOrEmpty(sIP.Trim())) {
                sIP = NTrim.除最後往後資料(sIP, ':', false);

                string[] aPart = null;
                bool b;

                aPart = sIP.Trim().Split('.');

                if (aPart.GetUpperBound(0) == 3) {
                    b = true;

                    foreach (string sPart in aPart) {
                        if (查是數字(sPart)) {
                            // Values like "1.5" or "true" pass the numeric check but are not
                            // integers, so they return false.
                            int n;
                            if (!int.TryParse(sPart, out n) || n < 0 || n > 255) {
                                b = false;
                            }
                        }
                        else {
                            b = false;
                        }
                    }

                    return b;
                }
                else {
                    return false;
                }
            }
            else {
                return false;
            }
        }
        /// <summary>
        /// Tolerance is relative to the expected value, e.g. expected 100, actual 103, tolerance
        /// 0.05 gives 3 &lt;= 5 and returns true. An expected value of 0 or below always returns
        /// false.
        /// </summary>
        public static bool 查在誤差內(decimal dExpected, decimal dActual, decimal cTolerance) {
            if (dExpected > 0) {
                if (Math.Abs(dExpected - dActual) <= (dExpected * cTolerance)) {
                    return true;
                }
                else {
                    return false;
                }
            }
            else {
                return false;
            }
        }
        /// <summary>
        /// Parses the value's string form with the current culture; DBNull becomes an empty string
        /// and returns false.
        /// </summary>
        public static bool 查是日期(object oDate) {
            if (oDate == null) {
                return false;
            }

            DateTime _;
            return DateTime.TryParse(Convert.ToString(oDate), out _);
        }
        /// <summary>
        /// Accepts anything double.TryParse reads under the current culture, such as "1,000" or
        /// "1e3", and also the text "true" or "false"; DBNull becomes an empty string and returns
        /// false.
        /// </summary>
        public static bool 查是數字(object oNumber) {
            if (oNumber == null) {
                return false;
            }

            double d;
            if (double.TryParse(Convert.ToString(oNumber), out d)) {
                return true;
            }

            bool b;
            if (bool.TryParse(Convert.ToString(oNumber), out b)) {
                return true;
            }

            return false;
        }
        /// <summary>
        /// Returns the index of the first keyword found in the sentence, e.g. set "a|b|c" split on
        /// '|' with sentence "xbx" returns 1. A blank sentence returns -1, and when nothing matches
        /// the loop runs past the end and returns the keyword count, 3 in this example.
        /// </summary>
        public static int 析句子含字組_優先號(string sWholeSentence, string sKeywordSet, params char[] cSplitter) {
            string[] aKeyword = null;
            int i = -1;
            aKeyword = sKeywordSet.Split(cSplitter);

            if (!string.IsNullOrEmpty(sWholeSentence.Trim())) {
                i = 0;
                for (i = 0; i <= aKeyword.GetUpperBound(0); i++) {
                    if (sWholeSentence.IndexOf(aKeyword[i].Trim(), StringComparison.OrdinalIgnoreCase) + 1 > 0) {
                        break;
                    }
                }
            }

            return i;
        }

    }


}
