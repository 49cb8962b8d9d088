/*
 * Static helpers that strip or cut text: removing given substrings, cutting at the first or last
 * occurrence of a character, dropping a trailing character, separators or spaces, writing a
 * decimal without trailing zeros, removing a three-letter control prefix, and clamping an object
 * to a non-negative integer. Methods taking sWholeSentence treat null as empty rather than
 * throwing. The methods do not call one another. 字句分行 alone returns nothing and writes its result
 * into the shared static fields NVar.psFit and NVar.psExcess, so callers read those fields right
 * after the call, before another call overwrites them.
 */
using System;
using System.Collections.Generic;

namespace CalvaFen
{
    /// <summary>
    /// 常用類別：字串除去資料
    /// 開發日期：2012/05/22
    /// </summary>
    public static class NTrim
    {

        #region 除指定資料
        /// <summary>
        /// 除指定資料
        /// </summary>
        /// <param name="sWholeSentence">完整句子</param>
        /// <param name="aRemove">欲除字串組成的陣列</param>
        /// <returns>除指定字串後的句子</returns>
        /// <remarks>
        /// 開發日期：2012/05/22
        /// </remarks>
        public static String 除指定資料(String sWholeSentence, params String[] aRemove)
        {
            // iAddress holds a 1-based position, so 0 means the search found nothing.
            int iAddress = 0, iRemoveLength = 0;


            if (sWholeSentence == null)
            {
                return "";
            }
            // A sentence of only whitespace returns "", yet any other sentence is searched and
            // returned untrimmed.
            if (!String.IsNullOrEmpty(sWholeSentence.Trim()))
            {
                foreach (String sRemove in aRemove)
                {
                    if (!String.IsNullOrEmpty(sRemove))
                    {
                        iRemoveLength = sRemove.Length;
                        // Each pass searches again from the start, so a match formed by joining
                        // the pieces around a removal is removed too, e.g. "aabb" less "ab" gives
                        // "ab" and then "". Matching ignores case ordinally, so "AB" is removed as
                        // well.
                        do
                        {
                            iAddress = sWholeSentence.IndexOf(sRemove, StringComparison.OrdinalIgnoreCase) + 1;
                            if (iAddress > 0)
                            {
                                sWholeSentence = sWholeSentence.Remove(iAddress - 1, iRemoveLength);
                            }
                        }
                        while (iAddress != 0);
                    }
                }
                return sWholeSentence;
            }
            else
            {
                return "";
            }
        }
        #endregion

        #region 除往後資料
        /// <summary>
        /// 除往後資料
        /// </summary>
        /// <param name="sWholeSentence">完整句子</param>
        /// <param name="cCharacter">指定字元</param>
        /// <param name="bAfterCharacter">是否包含該字元，True為包含</param>
        /// <returns>除往後指定字元的句子</returns>
        public static String 除往後資料(String sWholeSentence, Char cCharacter, Boolean bAfterCharacter)
        {
            int iAddress;

            if (String.IsNullOrEmpty(sWholeSentence))
            {
                return "";
            }
            // Only the first occurrence of cCharacter is used.
            iAddress = sWholeSentence.IndexOf(cCharacter);
            if (iAddress < 0)
            {
                // With no occurrence, the original text comes back untrimmed, unlike the cut
                // results below.
                return sWholeSentence;
            }
            // For "abc - def" and '-', true gives "abc -" and false gives "abc"; both results are
            // trimmed.
            if (bAfterCharacter)
            {
                return sWholeSentence.Substring(0, iAddress + 1).Trim();
            }
            return sWholeSentence.Substring(0, iAddress).Trim();
        }
        #endregion

        #region 除最後往後資料
        /// <summary>
        /// 除最後往後資料
        /// </summary>
        /// <param name="sWholeSentence">完整句子</param>
        /// <param name="cCharacter">指定字元</param>
        /// <param name="bAfterCharacter">是否包含該字元，True為包含</param>
        /// <returns>
        /// 除最後指定字元往後資料的句子
        /// </returns>
        public static String 除最後往後資料(String sWholeSentence, Char cCharacter, Boolean bAfterCharacter)
        {
            int iAddress;

            if (String.IsNullOrEmpty(sWholeSentence))
            {
                return "";
            }
            // Cuts at the last occurrence, e.g. "a/b/c" with '/' and false gives "a/b".
            iAddress = sWholeSentence.LastIndexOf(cCharacter);
            if (iAddress < 0)
            {
                return sWholeSentence;
            }

            if (bAfterCharacter)
            {
                return sWholeSentence.Substring(0, iAddress + 1).Trim();
            }
            return sWholeSentence.Substring(0, iAddress).Trim();
        }
        #endregion

        #region 除最後資料
        /// <summary>
        /// 除最後資料
        /// </summary>
        /// <param name="sWholeSentence">完整句子</param>
        /// <param name="cCharacter">欲除字元</param>
        /// <returns>除字元後的句子</returns>
        /// <remarks>
        /// 開發日期：2012/06/01
        /// </remarks>
        public static String 除最後資料(String sWholeSentence, Char cCharacter)
        {
            int iAddress;
            int iWholeSentenceLength;

            if (String.IsNullOrEmpty(sWholeSentence))
            {
                return "";
            }
            // The position is taken in the trimmed text, so whitespace after the final character
            // does not stop its removal.
            iAddress = sWholeSentence.Trim().LastIndexOf(cCharacter);
            iWholeSentenceLength = sWholeSentence.Trim().Length;
            // For " 1,2, " and ',' the trimmed text "1,2," has its last ',' at 3, equal to length
            // 4 minus 1, so "1,2" is returned.
            if (iAddress >= 0 && iAddress == iWholeSentenceLength - 1)
            {
                return sWholeSentence.Trim().Substring(0, iAddress).Trim();
            }
            // When the trimmed text does not end with cCharacter, the original text is returned
            // untrimmed.
            return sWholeSentence;
        }
        #endregion

        #region 除句間符號
        /// <summary>
        /// 除句間符號
        /// </summary>
        /// <param name="sWholeSentence">完整句子</param>
        /// <param name="chrSplitter">分字元</param>
        /// <returns>除句間符號後的句子</returns>
        /// <remarks>
        /// 開發日期：2012/06/01
        /// </remarks>
        public static String 除句間符號(String sWholeSentence, Char chrSplitter)
        {
            if (sWholeSentence == null)
            {
                return "";
            }
            else
            {
                string[] split = null;
                string trimSentence = "";
                // Splitting and joining the pieces again drops every occurrence of chrSplitter,
                // e.g. "a-b-c" gives "abc"; only the ends are trimmed of whitespace.
                split = sWholeSentence.Trim().Split(chrSplitter);
                foreach (var s in split)
                {
                    trimSentence = trimSentence + s;
                }
                return trimSentence;
            }
        }
        #endregion

        #region 除空格
        /// <summary>
        /// 除空格
        /// </summary>
        /// <param name="sWholeSentence">完整句子</param>
        /// <returns>
        /// 除空格後的句子
        /// </returns>
        /// <remarks>
        /// 開發日期：2012/06/01
        /// </remarks>
        public static String 除空格(String sWholeSentence)
        {
            int i;
            String sString;

            if (sWholeSentence == null)
            {
                return "";
            }

            sString = "";
            // Only the ' ' character is dropped; tabs and other whitespace stay.
            for (i = 0; i < sWholeSentence.Length; i++)
            {
                if (sWholeSentence.Substring(i, 1) != " ")
                {
                    sString = sString + sWholeSentence.Substring(i, 1);
                }
            }
            return sString;
        }
        #endregion

        #region 除小數點之零
        /// <summary>
        /// 除小數點之零
        /// </summary>
        /// <param name="dNumber">欲除之數字</param>
        /// <returns>
        /// 除小數點後之零的數字字串
        /// </returns>
        /// <remarks>
        /// 開發日期：2012/06/27
        /// </remarks>
        public static String 除小數點之零(Decimal dNumber)
        {
            int iDecimalPoint = 0;
            Decimal dTrimZeroNumber = 0;

            // Whole values take this branch and print with no decimal point.
            if ((dNumber % 1) == 0)
            {
                // Convert.ToInt32 throws OverflowException for a whole value outside the Int32
                // range.
                return Convert.ToString(Convert.ToInt32(dNumber));
            }
            else
            {
                // Raises the scale until the value becomes whole: 1.2500 gives 12.5 at 1 and 125
                // at 2, so two decimals are kept and "1.25" results.
                do
                {
                    iDecimalPoint += 1;
                    dTrimZeroNumber = dNumber * (Decimal)Math.Pow(10.0, (double)iDecimalPoint);
                }
                while ((dTrimZeroNumber % 1) != 0);
                // The "f" format uses the current culture's decimal separator.
                return dNumber.ToString("f" + Convert.ToString(iDecimalPoint));
            }
        }
        #endregion

        #region 除物件名重複種類碼
        /// <summary>
        /// 除物件名重複種類碼
        /// </summary>
        /// <param name="sControlName">物件名</param>
        /// <returns>除物件名重複種類碼後的資料</returns>
        /// <remarks>
        /// 開發日期：2013/02/28
        /// </remarks>
        public static string 除物件名重複種類碼(string sControlName)
        {
            // Array.IndexOf compares these exactly, so only lower-case prefixes match.
            string[] asControl = { "gbx", "tab", "grd", "btn", "lbl", "txt", "inf", "chk", "rad", "frm", "fie", "sum", "spe" };

            // The result of NExtract.取指定資料 replaces the name, and it must be at least three
            // characters long or Substring(0, 3) throws ArgumentOutOfRangeException.
            sControlName = NExtract.取指定資料(sControlName, 0, '0');
            if (Array.IndexOf(asControl, sControlName.Substring(0, 3)) >= 0)
            {
                // With a listed prefix, the name and 3 go to NExtract.取往後資料.
                return NExtract.取往後資料(sControlName, 3);
            }
            else
            {
                return sControlName;
            }
        }
        #endregion

        #region 修超出為正整數
        /// <summary>
        /// 修超出為正整數
        /// </summary>
        /// <param name="oObject">被修正的物件</param>
        /// <param name="iMaxInteger">最大整數</param>
        /// <returns>被修正的物件</returns>
        /// <remarks>
        /// 開發日期：2013/06/08
        /// </remarks>
        public static Int32 修超出為正整數(Object oObject, Int32 iMaxInteger)
        {
            // Both DBNull and null give 0.
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return 0;
            }
            if (NVerify.查是數字(oObject) == true)
            {
                // The number is clamped into 0 to iMaxInteger, e.g. -5 gives 0 and 120 with a
                // maximum of 100 gives 100.
                if (Convert.ToInt32(oObject) < 0)
                {
                    return 0;
                }
                if (Convert.ToInt32(oObject) > iMaxInteger)
                {
                    return iMaxInteger;
                }
                else
                {
                    return Convert.ToInt32(oObject);
                }
            }
            else
            {
                // Anything NVerify.查是數字 does not accept gives 0.
                return 0;
            }
        }
        #endregion

        #region 字句分行
        /// <summary>
        /// 字句分行
        /// </summary>
        /// <param name="sWholeSentence">完整句子</param>
        /// <param name="iMaxLength">最大長度</param>
        /// <param name="iCharacterLength">字元長度</param>
        /// <remarks>
        /// 開發日期：2015/01/02
        /// </remarks>
        public static void 字句分行(String sWholeSentence, Int32 iMaxLength, Int32 iCharacterLength)
        {
            Int16 iSpace = 0;                                       //空白位置
            Int16 iNextAddress = 0;                                 //下一個記錄位置
            Int16 iSpaceNumber = 0;                                 //空白陣列記錄位置
            // Slots 1 to 50 hold space positions; slot 0 is left unused, and the break at 50 keeps
            // the index within the array.
            int[] aiSplit = new int[51];                            //存放空白位置陣列

            // Empty input or a zero length sets both output fields to "".
            if (String.IsNullOrEmpty(sWholeSentence)
                || iMaxLength == 0
                || iCharacterLength == 0)
            {
                NVar.psFit = "";
                NVar.psExcess = "";
                return;
            }
            // The capacity in characters is floor(iMaxLength / iCharacterLength), e.g. 10 and 2
            // give 5.
            if (sWholeSentence.Length <= Math.Floor(((Double)iMaxLength) / ((Double)iCharacterLength)))
            {
                NVar.psFit = sWholeSentence;
                // When everything fits, the excess is a single space, not "".
                NVar.psExcess = " ";
                return;
            }
            iNextAddress = 0;
            // Positions of successive spaces are recorded until one reaches or passes the
            // capacity; the one before it is then the last space inside the capacity.
            while (iSpace < Math.Floor(((Double)iMaxLength) / ((Double)iCharacterLength)))
            {
                iSpace = Convert.ToInt16(sWholeSentence.IndexOf(' ', iNextAddress));
                if (iSpace < 0)
                {
                    // No further space: the end of the sentence serves as the boundary.
                    iSpace = Convert.ToInt16(sWholeSentence.Length);
                }
                iNextAddress = Convert.ToInt16(iSpace + 1);
                iSpaceNumber++;
                aiSplit[iSpaceNumber] = iSpace;
                if (iSpaceNumber == 50)
                {
                    break;
                }
            }
            // A single record means the first space, or the end of text, already lay at or past
            // the capacity.
            if (iSpaceNumber == 1)
            {
                // No space lies before the capacity, so the sentence is cut at the capacity itself
                // and spaces at the cut are dropped from the excess.
                NVar.psFit = sWholeSentence.Substring(0, Convert.ToInt32(Math.Floor(((Double)iMaxLength) / ((Double)iCharacterLength))));
                NVar.psExcess = sWholeSentence.Substring(Convert.ToInt32(Math.Floor(((Double)iMaxLength) / ((Double)iCharacterLength)))).TrimStart(' ');
                return;
            }
            // For "ab cd ef" with capacity 5, spaces at 2 and 5 are recorded; 5 stops the loop, so
            // the fit is "ab" and the excess "cd ef".
            NVar.psFit = sWholeSentence.Substring(0, aiSplit[iSpaceNumber - 1]);
            NVar.psExcess = sWholeSentence.Substring(aiSplit[iSpaceNumber - 1] + 1, sWholeSentence.Length - aiSplit[iSpaceNumber - 1] - 1);
        }
        #endregion
    }
}
