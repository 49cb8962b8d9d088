/*
 * Converts values between forms: clamped length, dot and pixel scaling; null-tolerant conversion
 * of database values to strings, numbers, booleans and dates; numbers and money amounts to English
 * words; table structures and data rows to SQL column and value lists; and small HTML, URL,
 * address and text helpers. The word conversion shares state: fxFillEn_HashTable lazily fills
 * NVar.htNumber_En, which fxConvertHundred and fxConvertDecimal read. The currency path also needs
 * fxAddSpace to run first, because fxConvertCent reads the static fields it sets. The column
 * helpers refill NVar.plColumnName, and the row helper writes NVar.psInsertColumnList.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Drawing;
using System.IO;
using System.Data;
using System.Windows.Forms;
using System.Web;
using System.Text.RegularExpressions;
using System.Management;

namespace CalvaFen
{
    public static class NConvert
    {
        /// <summary>
        /// Spaced forms of the currency word pieces, written by fxAddSpace at the start of every
        /// 翻金額為拉丁文 call and read by that method and by fxConvertCent. They keep their values until
        /// the next call.
        /// </summary>
        private static String sDollarPrefix;
        private static String sDollarSuffix;
        private static String sJoin;
        private static String sCentPrefix;
        private static String sCentSuffix;
        /// <summary>
        /// Unlike the other five pieces, this one gets no trailing space, because it always comes
        /// last and the currency result is trimmed.
        /// </summary>
        private static String sEnd;

        #region FUNCTIONS
        #region Big<->Small
        /// <summary>
        /// Scales a length by 1463.04 when sUnit is exactly "Inch" and by 57.6 for any other unit
        /// string, after capping it at 21.65 or 550. Only the upper end is capped, so negatives
        /// pass through. Convert.ToInt32 rounds to the nearest integer. For example, 1 Inch gives
        /// 1463, 25 Inch is capped to 21.65 and gives 31675, and 600 in the other unit is capped to
        /// 550 and gives 31680.
        /// </summary>
        public static int 變長度為點(double dLength, string sUnit)
        {
            switch (sUnit)
            {
                case "Inch":
                    if (dLength > 21.65)
                    {
                        dLength = 21.65;
                    }
                    return Convert.ToInt32((dLength * 1463.04));
                default:
                    if (dLength > 550)
                    {
                        dLength = 550;
                    }
                    return Convert.ToInt32((dLength * 57.6));
            }
        }
        /// <summary>
        /// Applies the same caps and factors as 變長度為點, then divides by 15 before rounding. For
        /// example, 1 Inch gives 1463.04 / 15 = 97.536, which rounds to 98, and 550 in the other
        /// unit gives 31680 / 15 = 2112.
        /// </summary>
        public static int 變長度為像素(double dLength, string sUnit)
        {
            switch (sUnit)
            {
                case "Inch":
                    if (dLength > 21.65)
                    {
                        dLength = 21.65;
                    }
                    return Convert.ToInt32(((dLength * 1463.04) / 15));
                default:
                    if (dLength > 550)
                    {
                        dLength = 550;
                    }
                    return Convert.ToInt32(((dLength * 57.6) / 15));
            }
        }
        /// <summary>
        /// Reverses 變長度為點. It caps the dot count at 32000, then divides by 1463.04 for "Inch" or by
        /// 57.6 for anything else. The division is done in double and then converted to Decimal, so
        /// 1463 dots in Inch comes back as about 0.99997, not exactly 1.
        /// </summary>
        public static Decimal 變點為長度(int iDot, string sUnit)
        {
            if (iDot > 32000)
            {
                iDot = 32000;
            }
            switch (sUnit)
            {
                case "Inch":
                    return Convert.ToDecimal(iDot / 1463.04);
                default:
                    return Convert.ToDecimal(iDot / 57.6);
            }
        }
        /// <summary>
        /// Reverses 變長度為像素. It caps the pixel count at 2112, multiplies by 15, and divides by the
        /// unit factor. At the cap, 2112 * 15 = 31680, which is 550 in the non-Inch unit.
        /// </summary>
        public static Decimal 變像素為長度(int iPixel, string sUnit)
        {
            if (iPixel > 2112)
            {
                iPixel = 2112;
            }
            switch (sUnit)
            {
                case "Inch":
                    // iPixel * 15 is integer arithmetic and is promoted to double only for the
                    // division. The cap at 2112 keeps that product small. For example, 100 pixels
                    // gives 1500 / 1463.04, about 1.0253.
                    return Convert.ToDecimal((iPixel * 15) / 1463.04);
                default:
                    return Convert.ToDecimal((iPixel * 15) / 57.6);
            }
        }
        /// <summary>
        /// Divides a dot count by 15 and rounds. Counts of 32000 or more return the fixed 2133
        /// (32000 / 15 = 2133.33). For example, 100 dots gives 6.67, which rounds to 7.
        /// </summary>
        public static int 變點為像素(int iDot)
        {
            if (iDot >= 32000)
            {
                return Convert.ToInt32(32000 / 15d);
            }
            return Convert.ToInt32(iDot / 15d);
        }
        /// <summary>
        /// Multiplies by 15 exactly. At or above 2112 pixels it returns 31680, which is 2112 * 15.
        /// So the caps here and in 變點為像素 do not mirror each other: 31680 dots converts back to 2112
        /// pixels, while a count of 32000 or more gives 2133.
        /// </summary>
        public static int 變像素為點(int iPixel)
        {
            if (iPixel >= 2112)
            {
                return 31680;
            }
            return iPixel * 15;
        }
        #endregion
        #region 資料源轉變
        /// <summary>自"fxGetTableStructure"取得的"table structure"整理為"ArrayList"</summary>
        public static void 變資料庫表縱行為字串列(DataTable dtStructure)
        {
            // The shared list is emptied before anything else. A null table, or a database type
            // outside the three handled, therefore leaves NVar.plColumnName empty. SQLite
            // structure rows supply the name in a "name" column, and SQL Server and LocalDB rows
            // in "COLUMN_NAME". Names are added in row order.
            NVar.plColumnName.Clear();
            if (dtStructure != null)
            {
                switch (NVar.ENUM_DATABASE_TYPE)
                {
                    case NEnum.DB_TYPE.SQLite:
                        foreach (DataRow rwStructure in dtStructure.Rows)
                        {
                            NVar.plColumnName.Add(rwStructure["name"].ToString());
                        }
                        break;
                    case NEnum.DB_TYPE.SQL_Server:
                    case NEnum.DB_TYPE.LocalDB:
                        foreach (DataRow rwStructure in dtStructure.Rows)
                        {
                            NVar.plColumnName.Add(rwStructure["COLUMN_NAME"].ToString());
                        }
                        break;
                }
            }
        }
        /// <summary>自"Byte[]"取得"Bitmap"</summary>
        public static Bitmap 變字節陣列為位圖(Byte[] ImageInBytes, bool bPopMessage = true)
        {
            // Cleared on every call, so after the call NVar.ERROR_MESSAGE holds only this call's
            // error, or "" on success.
            NVar.ERROR_MESSAGE = "";
            if (ImageInBytes != null)
            {
                MemoryStream m;
                Bitmap oBitMap;

                try
                {
                    // The MemoryStream stays open after return. A GDI+ image built from a stream
                    // can read from it for as long as the image is used, so disposing it here
                    // could break later use of the bitmap.
                    m = new MemoryStream(ImageInBytes);
                    oBitMap = new System.Drawing.Bitmap(m);
                }
                catch (Exception ex)
                {
                    // Decode failures are reported in one of three ways. With bPopMessage true,
                    // WinForms hosts show a message box and other hosts get the text in
                    // NVar.ERROR_MESSAGE; both then return null. With bPopMessage false, the
                    // exception propagates to the caller.
                    if (bPopMessage)
                    {
                        if (NVar.IS_WINFORM)
                        {
                            MessageBox.Show(ex.Message, "Convert Byte to Bitmap");
                        }
                        else
                        {
                            NVar.ERROR_MESSAGE = ex.Message;
                        }
                    }
                    else
                    {
                        throw ex;
                    }
                    return null;
                }
                return oBitMap;
            }
            else
            {
                // A null array is reported through a message box or NVar.ERROR_MESSAGE whatever
                // bPopMessage is, and the method returns null. It never throws for null input.
                if (NVar.IS_WINFORM)
                {
                    MessageBox.Show("Image Source is empty", "No Image");
                }
                else
                {
                    NVar.ERROR_MESSAGE = "Image Source is empty";
                }
            }
            return null;
        }
        /// <summary>自"Byte[]"取得"Image"</summary>
        public static Image 變字節陣列為圖像(Byte[] ImageInBytes, bool bPopMessage = true)
        {
            // Follows the same reporting and return rules as 變字節陣列為位圖. The difference is that the
            // result comes from Image.FromStream, so its type follows the encoded format, not
            // always Bitmap.
            NVar.ERROR_MESSAGE = "";
            if (ImageInBytes != null)
            {
                MemoryStream m;
                Image oImage;

                try
                {
                    m = new MemoryStream(ImageInBytes);
                    oImage = Image.FromStream(m);
                }
                catch (Exception ex)
                {
                    if (bPopMessage)
                    {
                        if (NVar.IS_WINFORM)
                        {
                            MessageBox.Show(ex.Message, "Convert Byte to Bitmap");
                        }
                        else
                        {
                            NVar.ERROR_MESSAGE = ex.Message;
                        }
                    }
                    else
                    {
                        throw ex;
                    }
                    return null;
                }
                return oImage;
            }
            else
            {
                if (NVar.IS_WINFORM)
                {
                    MessageBox.Show("Image Source is empty", "No Image");
                }
                else
                {
                    NVar.ERROR_MESSAGE = "Image Source is empty";
                }
            }
            return null;
        }
        #endregion
        #region Null IS Value
        /// <summary>
        /// NULL, -, Trim OR NULL, -
        /// </summary>
        public static String 翻無減為空(object oObject, bool bToTrim = true)
        {
            // Both DBNull and a C# null count as missing and give "". Every other value goes
            // through Convert.ToString.
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return "";
            }
            else if (Convert.ToString(oObject).Trim() == "-")
            {
                // The dash test trims first, so " - " also becomes "". This holds even when
                // bToTrim is false, which affects only the text that is returned otherwise.
                return "";
            }
            else
            {
                if (bToTrim)
                {
                    return Convert.ToString(oObject).Trim();
                }
                else
                {
                    return Convert.ToString(oObject);
                }
            }
        }
        /// <summary>
        /// NULL or Trim
        /// </summary>
        public static String 翻無為空(object oObject)
        {
            // Returns "" for null or DBNull; otherwise returns the value's string form with
            // surrounding whitespace removed.
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return "";
            }
            return Convert.ToString(oObject).Trim();
        }
        /// <summary>
        /// Returns the trimmed text of the first element that is neither null nor DBNull; it does
        /// not check for empty text. For example, (DBNull, " x ", "y") gives "x". If every element
        /// is missing, the result is "".
        /// </summary>
        public static String 翻無為空(params object[] aObject)
        {
            String sString = "";

            // GetUpperBound(0) > 0 needs at least two elements. An array with one element returns
            // "" without its value being read, and so does an empty array (upper bound -1).
            if (aObject.GetUpperBound(0) > 0)
            {
                foreach (Object oObject in aObject)
                {
                    if (Convert.IsDBNull(oObject) || oObject == null)
                    {
                        sString = "";
                    }
                    else
                    {
                        sString = Convert.ToString(oObject).Trim();
                        break;
                    }
                }
                return sString;
            }
            return "";
        }
        /// <summary>
        /// NULL IS ANY <br />
        /// Not NULL IS (Two In One)
        /// </summary>
        public static String 翻無為字串(object oObject, String sString)
        {
            // Unlike the non-null branch, the fallback sString is returned exactly as given,
            // without trimming.
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return sString;
            }
            else
            {
                return Convert.ToString(oObject).Trim();
            }
        }
        /// <summary>
        /// NULL, NONE-Number IS Zero
        /// </summary>
        public static Int32 翻無為零(object oObject)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return 0;
            }
            else
            {
                // Only values accepted by NVerify.查是數字 reach Convert.ToInt32. Everything else,
                // including non-numeric text, gives 0 instead of throwing a FormatException.
                if (NVerify.查是數字(oObject))
                {
                    return Convert.ToInt32(oObject);
                }
                return 0;
            }
        }
        /// <summary>
        /// Scans left to right and returns the first element that is non-null and accepted by
        /// NVerify.查是數字. Missing and non-numeric elements are skipped. As in the string version,
        /// fewer than two elements return 0 without a scan.
        /// </summary>
        public static Int32 翻無為零(params object[] aObject)
        {
            Int32 iNumber = 0;

            if (aObject.GetUpperBound(0) > 0)
            {
                foreach (Object oObject in aObject)
                {
                    if (Convert.IsDBNull(oObject) || oObject == null)
                    {
                        iNumber = 0;
                    }
                    else if (NVerify.查是數字(oObject))
                    {
                        iNumber = Convert.ToInt32(oObject);
                        break;
                    }
                    else
                    {
                        iNumber = 0;
                    }
                }
                return iNumber;
            }
            return 0;
        }
        /// <summary>
        /// A missing or non-numeric value returns -1, which lets callers tell absence apart from a
        /// stored 0.
        /// </summary>
        public static Int32 翻無為負一(object oObject)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return -1;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    return Convert.ToInt32(oObject);
                }
                return -1;
            }
        }
        /// <summary>
        /// NULL, NONE-Number IS ANY
        /// </summary>
        public static Int32 翻無為整數(object oObject, Int32 iInteger)
        {
            // iInteger is the fallback for both missing and non-numeric input. Numeric input that
            // is out of Int32 range still throws OverflowException from Convert.
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return iInteger;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    return Convert.ToInt32(oObject);
                }
                return iInteger;
            }
        }
        /// <summary>
        /// NULL, NONE-Number IS Zero (Small)
        /// </summary>
        public static Int16 翻無為小零(object oObject)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return 0;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    // Convert.ToInt16 throws OverflowException for numbers outside -32768..32767,
                    // such as 40000, even after the numeric check passes.
                    return Convert.ToInt16(oObject);
                }
                return 0;
            }
        }
        /// <summary>
        /// NULL, NONE-Number IS ANY (Small)
        /// </summary>
        public static Int16 翻無為小整數(object oObject, Int16 iShort)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return iShort;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    return Convert.ToInt16(oObject);
                }
                return iShort;
            }
        }
        /// <summary>
        /// NULL, NONE-Number IS Zero (Big)
        /// </summary>
        public static Int64 翻無為大零(object oObject)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return 0;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    // Convert.ToInt64 gives the full 64-bit range. Numeric values beyond it throw
                    // OverflowException.
                    return Convert.ToInt64(oObject);
                }
                return 0;
            }
        }
        /// <summary>
        /// The 64-bit form of the params scan: the first element that is non-null and numeric wins,
        /// and fewer than two elements return 0.
        /// </summary>
        public static Int64 翻無為大零(params object[] aObject)
        {
            long lLong = 0;

            if (aObject.GetUpperBound(0) > 0)
            {
                foreach (Object oObject in aObject)
                {
                    if (Convert.IsDBNull(oObject) || oObject == null)
                    {
                        lLong = 0;
                    }
                    else if (NVerify.查是數字(oObject))
                    {
                        lLong = Convert.ToInt64(oObject);
                        break;
                    }
                    else
                    {
                        lLong = 0;
                    }
                }
                return lLong;
            }
            return 0;
        }
        /// <summary>
        /// NULL, NONE-Number IS ANY (Big)
        /// </summary>
        public static Int64 翻無為大整數(object oObject, Int64 iLong)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return iLong;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    return Convert.ToInt64(oObject);
                }
                return iLong;
            }
        }
        /// <summary>
        /// NULL, NONE-Number IS Zero (Byte)
        /// </summary>
        public static Byte 翻無為字節零(object oObject)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return 0;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    // Convert.ToByte accepts only 0..255. A numeric -1 or 300 passes the check and
                    // then throws OverflowException.
                    return Convert.ToByte(oObject);
                }
                return 0;
            }
        }
        /// <summary>
        /// NULL, NONE-Number IS ANY (Byte)
        /// </summary>
        public static Byte 翻無為字節(object oObject, Byte iByteIfNull)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return iByteIfNull;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    return Convert.ToByte(oObject);
                }
                return iByteIfNull;
            }
        }
        /// <summary>
        /// NULL, NONE-Number IS Zero (Decimal)
        /// </summary>
        public static Decimal 翻無為零數(object oObject)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return 0;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    // The value goes through Convert.ToDecimal, so a numeric string is parsed with
                    // the current culture's number format.
                    return Convert.ToDecimal(oObject);
                }
                return 0;
            }
        }
        /// <summary>
        /// NULL, NONE-Number IS ANY (Decimal)
        /// </summary>
        public static Decimal 翻無為數目(object oObject, Decimal dDecimal)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return dDecimal;
            }
            else
            {
                if (NVerify.查是數字(oObject))
                {
                    return Convert.ToDecimal(oObject);
                }
                return dDecimal;
            }
        }
        /// <summary>
        /// NULL IS False OR False <br />
        /// NULL IS False OR True
        /// </summary>
        public static bool 翻無為否(object oObject)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts numbers (non-zero is true) and the strings "True" or
                // "False" in any case. A string such as "1" or "yes" throws FormatException.
                // 翻無字串為否 is the tolerant alternative.
                return Convert.ToBoolean(oObject);
            }
        }
        /// <summary>
        /// NULL, Other IS False <br />
        /// True, Yes, 1 IS True
        /// </summary>
        public static bool 翻無字串為否(object oObject)
        {
            // Only "yes" or "true" in any case, or exactly "1", give true. There is no trimming,
            // so " 1" and "1.0" give false, as does every other value, and nothing throws.
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return false;
            }
            else if (Convert.ToString(oObject).ToLower() == "yes" || Convert.ToString(oObject).ToLower() == "true" || Convert.ToString(oObject) == "1")
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// NULL IS Datetime.Now.Date(Today) <br />
        /// NONE-Datetime IS Datetime.Now.Date(Today)
        /// </summary>
        public static DateTime 翻無為今日(object oObject)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return System.DateTime.Today.Date;
            }
            else if (NVerify.查是日期(oObject))
            {
                // A value accepted by NVerify.查是日期 keeps its time of day. Only the fallback is cut
                // to midnight.
                return Convert.ToDateTime(oObject);
            }
            return System.DateTime.Today.Date;
        }
        /// <summary>
        /// NULL IS Datetime <br />
        /// NONE-Datetime IS Datetime
        /// </summary>
        public static DateTime 翻無為日期(object oObject, DateTime yDate)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                // The fallback drops yDate's time of day through .Date, while an accepted input
                // date keeps its time.
                return yDate.Date;
            }
            else if (NVerify.查是日期(oObject))
            {
                return Convert.ToDateTime(oObject);
            }
            else
            {
                return yDate.Date;
            }
        }
        /// <summary>
        /// NULL IS False OR False <br />
        /// NULL IS False OR True
        /// </summary>
        public static bool 翻無為是否(object oObject, bool bBoolean)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return bBoolean;
            }
            else
            {
                // Same conversion rules as 翻無為否, except that a missing value gives the caller's
                // bBoolean instead of false.
                return Convert.ToBoolean(oObject);
            }
        }
        /// <summary>
        /// NULL IS Default <br />
        /// False IS 0 (Zero) <br />
        /// True IS 1 (One)
        /// </summary>
        public static Int32 翻無是否為一零(object oObject, Int32 iDefaultValue = 0)
        {
            if (Convert.IsDBNull(oObject) || oObject == null)
            {
                return iDefaultValue;
            }
            else if (Convert.ToBoolean(oObject))
            {
                // A non-null value goes through Convert.ToBoolean, so the number 5 gives 1 while
                // the string "yes" throws FormatException. The default applies only to null or
                // DBNull.
                return 1;
            }
            else
            {
                return 0;
            }
        }
        #endregion
        #region Number
        /// <summary>
        /// Spells a number in English words through fxConvertLong and fxConvertDecimal, with _Point
        /// (default "Point") between the whole and decimal parts. The output is not trimmed and
        /// ends in a space. For example, 1434.4566564 with 2 decimals gives "One Thousand Four
        /// Hundred Thirty Four Point Four Six ". The whole part must fit Int32, or Convert throws
        /// OverflowException.
        /// </summary>
        public static String 翻數目為拉丁文(decimal _Number, byte _MaxDecimalPoint, String _Point, String sLanguage)
        {
            Int32 iLong = 0;
            Decimal dDecimal = 0;
            String sPoint = null;

            // Must run before any fxConvert helper, because they read NVar.htNumber_En directly.
            fxFillEn_HashTable();
            if (String.IsNullOrEmpty(_Point))
            {
                sPoint = "Point ";
            }
            else
            {
                sPoint = _Point + " ";
            }
            // With no decimals, Convert.ToInt32 rounds half to even, so 1434.5 gives One Thousand
            // Four Hundred Thirty Four and 1435.5 gives One Thousand Four Hundred Thirty Six.
            if (_MaxDecimalPoint == 0) //_Amount--> 1434.4566564 , _MaxDecimalPoint--> 0
            {
                iLong = Convert.ToInt32(_Number);
                dDecimal = 0;
            }
            else if (_MaxDecimalPoint > 6)
            {
                // Requests above 6 decimals are rounded to 6 places. The words still go through
                // fxConvertDecimal, which drops trailing zeros.
                iLong = Convert.ToInt32(System.Math.Floor(Convert.ToDecimal(_Number.ToString("f6"))));
                dDecimal = Convert.ToDecimal(_Number.ToString("f6")) % 1;
            }
            else
            {
                // The value is rounded as text to the requested places, then split into a floor
                // and a remainder. For example, 1434.4566564 at 2 places gives "1434.46", then
                // iLong 1434 and dDecimal 0.46.
                iLong = Convert.ToInt32(System.Math.Floor(Convert.ToDecimal(_Number.ToString("f" + _MaxDecimalPoint))));
                dDecimal = Convert.ToDecimal(_Number.ToString("f" + _MaxDecimalPoint)) % 1;
            }

            // Values that round to below 1, including negatives, are read as "Zero" plus any
            // decimal digits.
            if (iLong < 1)
            {
                if (dDecimal == 0)
                {
                    return ("Zero ");
                }
                else
                {
                    return ("Zero " + sPoint + fxConvertDecimal(dDecimal, _MaxDecimalPoint));
                }
            }
            else
            {
                if (dDecimal == 0)
                {
                    return (fxConvertLong(iLong));
                }
                else
                {
                    return (fxConvertLong(iLong) + sPoint + fxConvertDecimal(dDecimal, _MaxDecimalPoint));
                }
            }
        }
        #endregion
        #region Currency
        /// <summary>
        /// Builds "[prefix] whole [suffix][join cent-prefix cents cent-suffix][end]" and trims it.
        /// For example, 12.3 with _CentDigit 2, _MaxCentDecimal 0, suffix "Dollars", join "and",
        /// cent suffix "Cents" and end "Only" gives "Twelve Dollars and Thirty Cents Only". The
        /// whole part must fit Int64.
        /// </summary>
        public static String 翻金額為拉丁文(decimal _Amount, Int32 _CentDigit, Int32 _MaxCentDecimal, String _DollarPrefix, String _DollarSuffix, String _Join, String _CentPrefix, String _CentSuffix, String _End, String sLanguage)
        {
            fxFillEn_HashTable();
            // This has to come before any conversion, because fxConvertCent builds its text from
            // the fields set here.
            fxAddSpace(_DollarPrefix, _DollarSuffix, _Join, _CentPrefix, _CentSuffix, _End);
            Int64 iLong = 0;
            Decimal dDecimal = 0;
            Int32 iDecimalDigit = 0;

            // Total digits kept after the point, capped at 6. _CentDigit 2 with _MaxCentDecimal 5
            // would be 7, so the amount is rounded to 6 places.
            iDecimalDigit = _CentDigit + _MaxCentDecimal;
            if (iDecimalDigit > 6)
            {
                iDecimalDigit = 6;
            }
            if (_CentDigit == 0) //_Amount--> 1434.4566564 , _CentDigit--> 0
            {
                // With _CentDigit 0, cents are never spoken. Convert.ToInt64 rounds half to even,
                // so 10.5 reads as Ten and 11.5 as Twelve.
                iLong = Convert.ToInt64(_Amount);
                dDecimal = 0;
            }
            else //_Amount--> 1434.4566564 , _CentDigit--> 2 ,  _MaxCentDecimal-->5
            {
                // Continuing the inline example, 1434.4566564 at 6 places is "1434.456656". This
                // gives iLong 1434 and dDecimal 0.456656, which fxConvertCent reads as Forty Five
                // Point Six Six Six.
                iLong = Convert.ToInt64(System.Math.Floor(Convert.ToDecimal(_Amount.ToString("f" + iDecimalDigit))));
                dDecimal = Convert.ToDecimal(_Amount.ToString("f" + iDecimalDigit)) % 1;
            }

            // Amounts that round to below 1, including negatives, are read as "Zero" followed by
            // the cent words.
            if (iLong < 1)
            {
                //CentDigit everywhere : {01}.4566 Only
                //CentDigit=0 >>> (01.)4566 Only
                //CentDigit=1 >>> {01.}4566 Only
                //CentDigit=2 >>> {.}4566 Only
                if (dDecimal == 0)
                {
                    return ((sDollarPrefix + "Zero " + sDollarSuffix + sEnd).Trim());
                }
                else
                {
                    return ((sDollarPrefix + "Zero " + sDollarSuffix + fxConvertCent(dDecimal, _CentDigit, _MaxCentDecimal, _Join, _CentPrefix, _CentSuffix) + sEnd).Trim());
                }
            }
            else
            {
                //CentDigit everywhere : 1434{.456*6hkd}
                //CentDigit=0 >>> [1434(.456*}6hkd]
                //CentDigit=1 >>> [1434.4}5*6hkd]
                //CentDigit=2 >>> 1434.46}*6hkd
                if (dDecimal == 0)
                {
                    return ((sDollarPrefix + fxConvertLong(iLong) + sDollarSuffix + sEnd).Trim());
                }
                else
                {
                    return ((sDollarPrefix + fxConvertLong(iLong) + sDollarSuffix + fxConvertCent(dDecimal, _CentDigit, _MaxCentDecimal, _Join, _CentPrefix, _CentSuffix) + sEnd).Trim());
                }
            }
        }
        #endregion
        #endregion
        #region OTHER FUNCTIONS
        /// <summary>
        /// Fills the English word table once per process, guarded by the null check. Repeat calls
        /// cost nothing and never add duplicate keys, which Hashtable.Add would reject. The keys
        /// are decimal strings for 0–20 and the tens 30–90, plus "100". Every word ends with a
        /// space so the words can be concatenated.
        /// </summary>
        private static void fxFillEn_HashTable()
        {
            if (NVar.htNumber_En == null)
            {
                //HashTable初始化
                NVar.htNumber_En = new Hashtable();
                // "0" maps to "", so a zero tens or ones part adds nothing in fxConvertHundred.
                // fxConvertDecimal says "Zero" for 0 digits itself, without this entry.
                NVar.htNumber_En.Add("0", "");
                NVar.htNumber_En.Add("1", "One ");
                NVar.htNumber_En.Add("2", "Two ");
                NVar.htNumber_En.Add("3", "Three ");
                NVar.htNumber_En.Add("4", "Four ");
                NVar.htNumber_En.Add("5", "Five ");
                NVar.htNumber_En.Add("6", "Six ");
                NVar.htNumber_En.Add("7", "Seven ");
                NVar.htNumber_En.Add("8", "Eight ");
                NVar.htNumber_En.Add("9", "Nine ");
                NVar.htNumber_En.Add("10", "Ten ");
                NVar.htNumber_En.Add("11", "Eleven ");
                NVar.htNumber_En.Add("12", "Twelve ");
                NVar.htNumber_En.Add("13", "Thirteen ");
                NVar.htNumber_En.Add("14", "Fourteen ");
                NVar.htNumber_En.Add("15", "Fifteen ");
                NVar.htNumber_En.Add("16", "Sixteen ");
                NVar.htNumber_En.Add("17", "Seventeen ");
                NVar.htNumber_En.Add("18", "Eighteen ");
                NVar.htNumber_En.Add("19", "Nineteen ");
                NVar.htNumber_En.Add("20", "Twenty ");
                NVar.htNumber_En.Add("30", "Thirty ");
                NVar.htNumber_En.Add("40", "Forty ");
                NVar.htNumber_En.Add("50", "Fifty ");
                NVar.htNumber_En.Add("60", "Sixty ");
                NVar.htNumber_En.Add("70", "Seventy ");
                NVar.htNumber_En.Add("80", "Eighty ");
                NVar.htNumber_En.Add("90", "Ninety ");
                NVar.htNumber_En.Add("100", "Hundred ");
            }
        }
        /// <summary>
        /// Fills NVar.htNumber_Cn once, with "0" mapped to "", digit words for 1–9 and words for
        /// 10, 100 and 1000. Each word ends with a space.
        /// </summary>
        private static void fxFillCn_HashTable()
        {
            if (NVar.htNumber_Cn == null)
            {
                //HashTable初始化
                NVar.htNumber_Cn = new Hashtable();
                NVar.htNumber_Cn.Add("0", "");
                NVar.htNumber_Cn.Add("1", "一 ");
                NVar.htNumber_Cn.Add("2", "二 ");
                NVar.htNumber_Cn.Add("3", "三 ");
                NVar.htNumber_Cn.Add("4", "四 ");
                NVar.htNumber_Cn.Add("5", "五 ");
                NVar.htNumber_Cn.Add("6", "六 ");
                NVar.htNumber_Cn.Add("7", "七 ");
                NVar.htNumber_Cn.Add("8", "八 ");
                NVar.htNumber_Cn.Add("9", "九 ");
                NVar.htNumber_Cn.Add("10", "十 ");
                NVar.htNumber_Cn.Add("100", "百 ");
                NVar.htNumber_Cn.Add("1000", "千 ");
            }
        }
        /// <summary>
        /// Fills NVar.htNumber_Tw once with the same keys and words as the Cn table, held in a
        /// separate field.
        /// </summary>
        private static void fxFillTw_HashTable()
        {
            if (NVar.htNumber_Tw == null)
            {
                //HashTable初始化
                NVar.htNumber_Tw = new Hashtable();
                NVar.htNumber_Tw.Add("0", "");
                NVar.htNumber_Tw.Add("1", "一 ");
                NVar.htNumber_Tw.Add("2", "二 ");
                NVar.htNumber_Tw.Add("3", "三 ");
                NVar.htNumber_Tw.Add("4", "四 ");
                NVar.htNumber_Tw.Add("5", "五 ");
                NVar.htNumber_Tw.Add("6", "六 ");
                NVar.htNumber_Tw.Add("7", "七 ");
                NVar.htNumber_Tw.Add("8", "八 ");
                NVar.htNumber_Tw.Add("9", "九 ");
                NVar.htNumber_Tw.Add("10", "十 ");
                NVar.htNumber_Tw.Add("100", "百 ");
                NVar.htNumber_Tw.Add("1000", "千 ");
            }
        }
        /// <summary>
        /// Appends one space to each non-empty piece so that plain concatenation gives single gaps
        /// between words. Null and empty pieces become "", and a missing piece then leaves no extra
        /// space.
        /// </summary>
        private static void fxAddSpace(String _DollarPrefix, String _DollarSuffix, String _Join, String _CentPrefix, String _CentSuffix, String _End)
        {
            if (String.IsNullOrEmpty(_DollarPrefix))
            {
                sDollarPrefix = "";
            }
            else
            {
                sDollarPrefix = _DollarPrefix + " ";
            }
            if (String.IsNullOrEmpty(_DollarSuffix))
            {
                sDollarSuffix = "";
            }
            else
            {
                sDollarSuffix = _DollarSuffix + " ";
            }
            if (String.IsNullOrEmpty(_Join))
            {
                sJoin = "";
            }
            else
            {
                sJoin = _Join + " ";
            }
            if (String.IsNullOrEmpty(_CentPrefix))
            {
                sCentPrefix = "";
            }
            else
            {
                sCentPrefix = _CentPrefix + " ";
            }
            if (String.IsNullOrEmpty(_CentSuffix))
            {
                sCentSuffix = "";
            }
            else
            {
                sCentSuffix = _CentSuffix + " ";
            }
            if (String.IsNullOrEmpty(_End))
            {
                sEnd = "";
            }
            else
            {
                // An _End made only of spaces passes the IsNullOrEmpty test and is kept, but the
                // caller's final Trim removes it.
                sEnd = _End;
            }
        }
        /// <summary>
        /// Splits the value into three-digit groups by repeated floor division by 1000, spells each
        /// non-zero group with fxConvertHundred and adds its scale word. For example, 1234567 gives
        /// iOne 567, iThousand 234 and iMillion 1, which reads "One Million Two Hundred Thirty Four
        /// Thousand Five Hundred Sixty Seven ".
        /// </summary>
        private static String fxConvertLong(Int64 _Long)
        {
            Int32 iTrillion = 0;
            Int64 lBillions = 0;
            Int64 lThousands = 0;
            Int32 iBillion = 0;
            Int64 lMillions = 0;
            Int32 iMillion = 0;
            Int32 iThousand = 0;
            Int32 iOne = 0;
            String sTrillion = "";
            String sBillion = "";
            String sMillion = "";
            String sThousand = "";

            iOne = Convert.ToInt16(_Long % 1000);
            lThousands = Convert.ToInt64(System.Math.Floor((double)_Long / 1000)); //= "Int(_Long/1000)"
            iThousand = Convert.ToInt32(lThousands % 1000);
            lMillions = Convert.ToInt64(System.Math.Floor((double)lThousands / 1000));
            iMillion = Convert.ToInt32(lMillions % 1000);
            lBillions = Convert.ToInt64(System.Math.Floor((double)lMillions / 1000));
            iBillion = Convert.ToInt32(lBillions % 1000);
            iTrillion = Convert.ToInt32(System.Math.Floor((double)lBillions / 1000));

            if (iTrillion > 0)
            {
                sTrillion = fxConvertHundred(iTrillion) + "Trillion ";
            }
            if (iBillion > 0)
            {
                sBillion = fxConvertHundred(iBillion) + "Billion ";
            }
            if (iMillion > 0)
            {
                sMillion = fxConvertHundred(iMillion) + "Million ";
            }
            if (iThousand > 0)
            {
                sThousand = fxConvertHundred(iThousand) + "Thousand ";
            }
            // An input of 0 yields "", because every group is zero. Callers check for values below
            // 1 first and say "Zero" themselves.
            return sTrillion + sBillion + sMillion + sThousand + fxConvertHundred(iOne);
        }
        /// <summary>
        /// Spells the cent part. It multiplies the fraction by 10^_CentDigit, says the whole result
        /// in words and, when extra precision is allowed, reads the remaining fraction digit by
        /// digit after "Point". The join, prefix and suffix come from the fields set by fxAddSpace,
        /// not from the string parameters.
        /// </summary>
        private static String fxConvertCent(Decimal _Cent, Int32 _CentDigit, Int32 _MaxCentDecimal, String _Join, String _CentPrefix, String _CentSuffix)
        {
            Int32 iIntegerNumber = 0;
            Decimal dNumber = 0;
            Decimal dDecimal = 0;
            Int32 iDecimalDigit = 0;

            // More than two cent digits are treated as two in this method, although the caller
            // rounded with the uncapped _CentDigit.
            if (_CentDigit > 2)
            {
                _CentDigit = 2;
            }
            // When the combined digits pass 6, the extra precision is reduced by _CentDigit. For
            // example, 2 and 5 become 2 and 3, so 5 digits are kept after shifting.
            if (_CentDigit + _MaxCentDecimal > 6)
            {
                _MaxCentDecimal = _MaxCentDecimal - _CentDigit;
            }
            iDecimalDigit = _CentDigit + _MaxCentDecimal;
            if (_CentDigit > 0)
            {
                // Example: 0.456656 * 10^2 = 45.6656. It is floored to 45, and the remainder is
                // rounded to 5 places as 0.6656. fxConvertDecimal(0.6656, 3) rounds that to "666",
                // so the cents read "Forty Five Point Six Six Six".
                dNumber = _Cent * (decimal)System.Math.Pow(10, _CentDigit);
                if (_MaxCentDecimal == 0)
                {
                    iIntegerNumber = Convert.ToInt32(dNumber);
                    dDecimal = 0;
                }
                else
                {
                    iIntegerNumber = Convert.ToInt32(System.Math.Floor(dNumber));
                    dDecimal = Convert.ToDecimal(dNumber.ToString("f" + iDecimalDigit)) % 1;
                }

                // A shifted value below 1 reads "Zero", with any fractional digits read after
                // "Point". With _CentDigit 1 and a fraction of 0.05, for example, dNumber is 0.5.
                if (dNumber < 1)
                {
                    if (dDecimal == 0)
                    {
                        return (sJoin + sCentPrefix + "Zero " + sCentSuffix);
                    }
                    else
                    {
                        return (sJoin + sCentPrefix + "Zero " + "Point " + fxConvertDecimal(dDecimal, _MaxCentDecimal) + sCentSuffix);
                    }
                }
                else
                {
                    if (dDecimal == 0)
                    {
                        return (sJoin + sCentPrefix + fxConvertLong(iIntegerNumber) + sCentSuffix);
                    }
                    else
                    {
                        return (sJoin + sCentPrefix + fxConvertLong(iIntegerNumber) + "Point " + fxConvertDecimal(dDecimal, _MaxCentDecimal) + sCentSuffix);
                    }
                }
            }
            return "";
        }
        /// <summary>
        /// Spells 0..999. The hundreds digit is looked up and followed by "Hundred ". Values below
        /// 20 use their own key, and larger values are split into a tens key and a ones key. For
        /// example, 405 gives "Four Hundred Five " and 34 gives "Thirty Four ".
        /// </summary>
        private static String fxConvertHundred(Int32 _Hundred)
        {
            Int16 iHundred = 0;
            Int16 iTen = 0;
            Int16 iOne = 0;
            Int16 iNumber = 0;
            String sResult = "";

            iHundred = Convert.ToInt16(System.Math.Floor((double)_Hundred / 100));
            iNumber = Convert.ToInt16(_Hundred % 100);
            // Values 0–19 have their own table entries, such as "Thirteen ". Above 19 the number
            // is split, for example 57 into the keys "50" and "7".
            if (iNumber > 19)
            {
                iTen = Convert.ToInt16(System.Math.Floor((double)iNumber / 10) * 10);
                iOne = Convert.ToInt16(iNumber % 10);
            }
            else
            {
                iTen = iNumber;
                iOne = 0;
            }
            if (iHundred > 0)
            {
                sResult = Convert.ToString(NVar.htNumber_En[Convert.ToString(iHundred)]) + "Hundred ";
            }
            return sResult + Convert.ToString(NVar.htNumber_En[Convert.ToString(iTen)]) + Convert.ToString(NVar.htNumber_En[Convert.ToString(iOne)]);
        }
        /// <summary>
        /// Reads the fractional digits one at a time after fxClearDecimalZeroBehind has removed
        /// trailing zeros. For example, 0.05 at 2 places gives "05", which reads "Zero Five ".
        /// </summary>
        private static String fxConvertDecimal(Decimal _Decimal, Int32 _MaxDecimalPoint)
        {
            String sDecimal = null;
            String sTransfer = null;
            String sResult = null;

            sResult = "";
            sDecimal = fxClearDecimalZeroBehind(_Decimal, _MaxDecimalPoint);
            for (int i = 0; i < sDecimal.Length; i++)
            {
                // Handled here because the table maps "0" to "", which would otherwise drop zeros
                // inside the decimal, such as the 0 in .05.
                if (sDecimal.Substring(i, 1) == "0")
                {
                    sTransfer = "Zero ";
                }
                else
                {
                    sTransfer = Convert.ToString(NVar.htNumber_En[sDecimal.Substring(i, 1)]);
                }
                sResult = sResult + sTransfer;
            }
            return sResult;
        }
        /// <summary>
        /// Formats the fraction to _MaxDecimalPoint places and returns the digits after the
        /// separator with trailing zeros removed. For example, 0.50 at 2 places returns "5". A
        /// value that is not positive after rounding returns "0".
        /// </summary>
        private static String fxClearDecimalZeroBehind(Decimal _Decimal, Int32 _MaxDecimalPoint)
        {
            String sDecimal = null;
            String[] aPart = null;
            bool bLoop = true;

            sDecimal = _Decimal.ToString("f" + _MaxDecimalPoint);
            if (Convert.ToDecimal(sDecimal) > 0)
            {
                // The "f" format uses the current culture, so the split must use that culture's
                // decimal separator to find the digit part.
                aPart = sDecimal.Split(new String[] { System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator }, StringSplitOptions.None);
                // Steps back from the last digit until it finds one that is not 0. The loop always
                // ends, because the value is above zero after rounding and so has at least one
                // non-zero digit.
                while (bLoop)
                {
                    sDecimal = aPart[1];
                    _MaxDecimalPoint = Convert.ToByte(_MaxDecimalPoint - 1);
                    if (aPart[1].Substring(_MaxDecimalPoint, 1) == "0")
                    {
                        bLoop = true;
                    }
                    else
                    {
                        bLoop = false;
                    }
                }
                return aPart[1].Substring(0, _MaxDecimalPoint + 1);
            }
            else
            {
                return "0";
            }
        }
        /// <summary>
        /// Turns each carriage return into "&lt;br/&gt;", then removes a "&lt;br/&gt;" that
        /// directly follows one of the listed tag endings so that list and table markup gains no
        /// extra breaks. For example, "&lt;ul&gt;\r&lt;li&gt;a&lt;/li&gt;\r&lt;/ul&gt;" becomes
        /// "&lt;ul&gt;&lt;li&gt;a&lt;/li&gt;&lt;/ul&gt;". Line feeds are left in place, so "\r\n"
        /// becomes "&lt;br/&gt;\n".
        /// </summary>
        public static String 翻字串為HTML(String tContent)
        {
            return tContent.Replace("\r", "<br/>").Replace("ul><br/>", "ul>").Replace("ol><br/>", "ol>").Replace("li><br/>", "li>").Replace("table><br/>", "table>").Replace("tr><br/>", "tr>").Replace("td><br/>", "td>").Replace("th><br/>", "th>").Replace("form><br/>", "form>").Replace("thead><br/>", "thead>").Replace("tbody><br/>", "tbody>").Replace("b><br/>", "b>").Replace("a><br/>", "a>").Replace("\r><br/>", "\r>");
        }
        /// <summary>取得 報告日期字<br />結果範例：[ (2014, 5, 24) ]</summary>
        public static String 翻為報告日期(DateTime yDate)
        {
            return ("(" + Convert.ToString(yDate.Year) + ", " + Convert.ToString(yDate.Month) + ", " + Convert.ToString(yDate.Day) + ")");
        }
        /// <summary>Null為"0000-00-00" Valid日期非空格字為精簡格式日期字，反之為"0000-00-00"</summary>
        public static String 翻為SQL字串日期(object oDate)
        {
            // Null, DBNull and values rejected by NVerify.查是日期 all give the "0000-00-00" text,
            // never an exception.
            if (Convert.IsDBNull(oDate) || oDate == null)
            {
                return "0000-00-00";
            }
            else if (NVerify.查是日期(oDate))
            {
                // The trimmed text first goes through NTrim.除往後資料 with 'T'. In the "yyy" pattern
                // the year gets at least three digits, so four-digit years print in full, as in
                // "2014-05-24".
                return Convert.ToDateTime(NTrim.除往後資料(Convert.ToString(oDate).Trim(), 'T', false)).ToString("yyy-MM-dd");
            }
            else
            {
                return "0000-00-00";
            }
        }
        /// <summary>傳回1至3的值所組成的序列號，分別包含: st, nd, rd或th</summary>
        public static String 翻整數為順序數(Int32 iNumber)
        {
            // The 11–13 check comes first so that 11, 12, 13, 111 and 112 get "th" while 21, 22
            // and 123 get "st", "nd" and "rd". A negative number has a negative remainder, so -1
            // gives "th".
            if (iNumber % 10 >= 1 & iNumber % 10 <= 3)
            {
                if (iNumber % 100 >= 11 & iNumber % 100 <= 13)
                {
                    return "th";
                }
                else
                {
                    switch (iNumber % 10)
                    {
                        case 1: return "st";
                        case 2: return "nd";
                        case 3: return "rd";
                        default: return "th";
                    }
                }
            }
            else
            {
                return "th";
            }
        }
        /// <summary>取得 年月日時分秒補秒數的一串數(末兩碼為秒數)<br />結果範例：[ 140524101530 ]</summary>
        public static String 編自動日期碼(DateTime yDate, double iAdjust)
        {
            // Keeps yDate's calendar day, adds the current time of day in seconds plus iAdjust,
            // and formats the result. For example, at 10:15:30 with iAdjust 45 the time becomes
            // 10:16:15. A total past midnight rolls into the next day's date.
            DateTime yClock = yDate.Date.AddSeconds(DateTime.Now.Hour * 3600 + System.DateTime.Now.Minute * 60 + System.DateTime.Now.Second + iAdjust);
            return (yClock.ToString("yyMMddHHmmss"));
        }
        /// <summary>
        /// Writes a boolean as the text "1" or "0".
        /// </summary>
        public static String 翻是否為一零(bool bBoolean)
        {
            if (bBoolean)
            {
                return "1";
            }
            else
            {
                return "0";
            }
        }
        /// <summary>
        /// Builds a multi-line address in one of four layouts selected by iAddressFormat. Every
        /// string argument except sComma is trimmed, so they must be non-null. City, state or
        /// country text that starts with "&lt;" is treated as blank.
        /// </summary>
        public static String 組地址(String sPlace, String sPostalCode, String sCity, String sState, String sCountry, int iAddressFormat, String sComma)
        {
            String sPostalLine = "";

            #region 預處理
            // Values starting with "<" after trimming are blanked, so they never appear in the
            // address.
            if (sCity.Trim().StartsWith("<"))
            {
                sCity = "";
            }
            if (sState.Trim().StartsWith("<"))
            {
                sState = "";
            }
            if (sCountry.Trim().StartsWith("<"))
            {
                sCountry = "";
            }
            #endregion
            if (!String.IsNullOrEmpty(sPlace.Trim()))
            {
                if (iAddressFormat == 0 || iAddressFormat == 1)
                {
                    sPlace = sPlace.Trim() + "\n";
                }
            }
            switch (iAddressFormat)
            {
                // Layout 0, with sComma ",": place P, postal C, city Y, state S and country N give
                // "P\nC Y,\nS, N". The postal line is left out when both code and city are blank.
                case 0:
                    if (String.IsNullOrEmpty(sPostalCode.Trim()) && String.IsNullOrEmpty(sCity.Trim()))
                    {
                        sPostalLine = "";
                    }
                    else
                    {
                        sPostalLine = (sPostalCode + " " + sCity).Trim() + sComma + "\n";
                    }
                    if (!String.IsNullOrEmpty(sState.Trim()))
                    {
                        sState = sState.Trim() + sComma + " ";
                    }
                    break;
                // Layout 1 with the same inputs gives "P\nY, S C,\nN". The comma after the city
                // appears only when a state follows it.
                case 1:
                    if (!String.IsNullOrEmpty(sCity.Trim()))
                    {
                        if (!String.IsNullOrEmpty(sState.Trim()))
                        {
                            sCity = sCity.Trim() + sComma + " ";
                        }
                        else
                        {
                            sCity = sCity.Trim() + " ";
                        }
                    }
                    if (String.IsNullOrEmpty(sPostalCode.Trim()) && String.IsNullOrEmpty(sState.Trim()))
                    {
                        sPostalLine = "";
                    }
                    else
                    {
                        sPostalLine = (sState + " " + sPostalCode).Trim() + sComma + "\n";
                    }
                    break;
            }
            if (!String.IsNullOrEmpty(sCountry.Trim()))
            {
                sCountry = sCountry.Trim();
            }
            switch (iAddressFormat)
            {
                //#, ## Str
                //Post Code, State, City#, Country
                case 0:
                    return (sPlace.Trim() + "\n" + sPostalLine + sState + sCountry.Trim());
                //#, ## Str
                //Post, State City#, Country
                case 1:
                    return (sPlace.Trim() + "\n" + sCity + sPostalLine + sCountry.Trim());
                //Country, State#, City Str, #
                //Post Code Space 
                case 2:
                    // Layouts 2 and 3 join country, state, city and place with no separators
                    // between them, and put the postal code on its own line after them (2) or
                    // before them (3).
                    return (sCountry.Trim() + sState.Trim() + sCity.Trim() + sPlace.Trim() + "\n" + sPostalCode.Trim());
                //Post Code, Space 
                //Country#, State City Str, #
                case 3:
                    return (sPostalCode.Trim() + "\n" + sCountry.Trim() + sState.Trim() + sCity.Trim() + sPlace.Trim());
            }
            // Any other format number joins place, state and country with nothing between them.
            // sPostalLine is "" here, and the state text is used untrimmed.
            return sPlace.Trim() + sPostalLine + sState + sCountry.Trim();
        }
        /// <summary>
        /// Splits sSentence on the given characters, drops pieces that are blank after trimming,
        /// and puts sBullet in front of each piece on its own line. For example, "a; b;;c" with ';'
        /// and "- " gives "- a\n- b\n- c". With no splitter characters, String.Split breaks on
        /// whitespace.
        /// </summary>
        public static String 組分行句子(String sSentence, string sBullet, params char[] aSplitter)
        {
            if (!String.IsNullOrEmpty(sSentence.Trim()))
            {
                string[] aSplit;
                String sResult = "";

                aSplit = sSentence.Split(aSplitter);
                foreach (String sSpl in aSplit)
                {
                    if (!String.IsNullOrEmpty(sSpl.Trim()))
                    {
                        if (String.IsNullOrEmpty(sResult))
                        {
                            sResult = sBullet + sSpl.Trim();
                        }
                        else
                        {
                            sResult = sResult + "\n" + sBullet + sSpl.Trim();
                        }
                    }
                }
                return sResult;
            }
            return "";
        }
        /// <summary>
        /// Wraps the name in square brackets and doubles any "]" inside it, so "a]b" becomes
        /// "[a]]b]" and stays one identifier.
        /// </summary>
        private static String fxQuoteName(String sName)
        {
            return "[" + sName.Replace("]", "]]") + "]";
        }
        /// <summary>
        /// Builds "([c1], [c2], ...)" from the structure rows, reading the same column as
        /// 變資料庫表縱行為字串列 for each database type, and refills NVar.plColumnName in the same order. A
        /// null table returns "" after the list has been cleared.
        /// </summary>
        public static String 解縱行為插入字串(DataTable dtStructure)
        {
            String sResult = "";

            NVar.plColumnName.Clear();
            if (dtStructure == null)
            {
                return "";
            }
            switch (NVar.ENUM_DATABASE_TYPE)
            {
                case NEnum.DB_TYPE.SQLite:
                    foreach (DataRow odr in dtStructure.Rows)
                    {
                        NVar.plColumnName.Add(odr["name"].ToString());
                        if (sResult == "")
                        {
                            sResult = sResult + "(" + fxQuoteName(odr["name"].ToString());
                        }
                        else
                        {
                            sResult = sResult + ", " + fxQuoteName(odr["name"].ToString());
                        }
                    }
                    break;
                case NEnum.DB_TYPE.SQL_Server:
                case NEnum.DB_TYPE.LocalDB:
                    foreach (DataRow odr in dtStructure.Rows)
                    {
                        NVar.plColumnName.Add(odr["COLUMN_NAME"].ToString());
                        if (sResult == "")
                        {
                            sResult = sResult + "(" + fxQuoteName(odr["COLUMN_NAME"].ToString());
                        }
                        else
                        {
                            sResult = sResult + ", " + fxQuoteName(odr["COLUMN_NAME"].ToString());
                        }
                    }
                    break;
            }
            return sResult + ")";
        }
        /// <summary> 插入字串為"(內容, 內容)"形式，欄位名"(欄位名, 欄位名)"存入"NVar.psInsertColumnList" </summary>
        public static String 解資料庫表為插入字串(DataRow rwData, List<String> lColumnName, DataTable dtToStructure, params string[] aParameter)
        {
            String sResult = "";
            String sData = "";
            String sDataType = "";

            // Reset at the start so a call that returns early leaves "" here, not the previous
            // call's column list.
            NVar.psInsertColumnList = "";
            if (rwData == null || lColumnName == null || dtToStructure == null)
            {
                return "";
            }
            switch (NVar.ENUM_DATABASE_TYPE)
            {
                case NEnum.DB_TYPE.SQLite:
                    foreach (String sColumnName in lColumnName)
                    {
                        // Columns named in aParameter become "@name" placeholders without any type
                        // lookup or value reading, so the caller must add parameters with those
                        // names.
                        if (aParameter != null && Array.IndexOf(aParameter, sColumnName) >= 0)
                        {
                            sData = "@" + sColumnName;
                        }
                        else
                        {
                            // The structure row is found by name with single quotes doubled for
                            // the Select filter. A column missing from dtToStructure makes [0]
                            // throw IndexOutOfRangeException, so every non-parameter column must
                            // be described there.
                            sDataType = Convert.ToString(dtToStructure.Select("name='" + sColumnName.Replace("'", "''") + "'")[0]["type"]).ToLower();
                            if (rwData.IsNull(sColumnName))
                            {
                                // A DBNull cell is written as the bare keyword NULL, without
                                // quotes, whatever its type.
                                sData = "NULL";
                            }
                            else
                            {
                                switch (sDataType)
                                {
                                    case "bit":
                                    case "boolean":
                                        // Booleans are stored as the quoted text '1' or '0'
                                        // through 翻無是否為一零.
                                        sData = "'" + 翻無是否為一零(rwData[sColumnName], 0) + "'";
                                        break;
                                    case "datetime":
                                        // Dates are written with millisecond precision, so any
                                        // finer fraction of a second is dropped.
                                        sData = "'" + Convert.ToDateTime(rwData[sColumnName]).ToString("yyy-MM-dd HH:mm:ss.fff") + "'";
                                        break;
                                    case "date":
                                    case "smalldatetime":
                                        sData = "'" + Convert.ToDateTime(rwData[sColumnName]).ToString("yyy-MM-dd") + "'";
                                        break;
                                    case "time":
                                        sData = "'" + Convert.ToDateTime(rwData[sColumnName]).ToString("HH:mm:ss.fff") + "'";
                                        break;
                                    case "image":
                                    case "blob":
                                        // Binary data cannot be written as text here, so a "@name"
                                        // placeholder is emitted instead and must be bound by the
                                        // caller.
                                        sData = "@" + sColumnName;
                                        break;
                                    default:
                                        if (NVerify.查句子含字(sDataType, new string[] { "char", "text" }))
                                        {
                                            // Text values get NVar.SQL_N in front and a closing
                                            // quote only, so SQL_N has to supply the opening
                                            // quote. Quotes are doubled.
                                            sData = NVar.SQL_N + rwData[sColumnName].ToString().Replace("'", "''") + "'";
                                        }
                                        else
                                        {
                                            sData = "'" + rwData[sColumnName].ToString().Replace("'", "''") + "'";
                                        }
                                        break;
                                }
                            }
                        }
                        // The column list and the value list grow in the same loop, so the n-th
                        // name in NVar.psInsertColumnList always matches the n-th value in the
                        // result.
                        if (NVar.psInsertColumnList == "")
                        {
                            NVar.psInsertColumnList = NVar.psInsertColumnList + "(" + fxQuoteName(sColumnName);
                        }
                        else
                        {
                            NVar.psInsertColumnList = NVar.psInsertColumnList + ", " + fxQuoteName(sColumnName);
                        }
                        if (sResult == "")
                        {
                            sResult = sResult + "(" + sData;
                        }
                        else
                        {
                            sResult = sResult + ", " + sData;
                        }
                    }
                    break;
                case NEnum.DB_TYPE.SQL_Server:
                case NEnum.DB_TYPE.LocalDB:
                    foreach (String sColumnName in lColumnName)
                    {
                        if (aParameter != null && Array.IndexOf(aParameter, sColumnName) >= 0)
                        {
                            sData = "@" + sColumnName;
                        }
                        else
                        {
                            // SQL Server and LocalDB describe columns through COLUMN_NAME and
                            // DATA_TYPE, not SQLite's name and type. For example, a row with Id 5
                            // (int) and Name "a'b" (nvarchar) gives "('5', " + NVar.SQL_N +
                            // "a''b')".
                            sDataType = Convert.ToString(dtToStructure.Select("COLUMN_NAME='" + sColumnName.Replace("'", "''") + "'")[0]["DATA_TYPE"]).ToLower();
                            if (rwData.IsNull(sColumnName))
                            {
                                sData = "NULL";
                            }
                            else
                            {
                                switch (sDataType)
                                {
                                    // Unicode text types get NVar.SQL_N in front and a closing
                                    // quote, as in the SQLite branch. Non-Unicode text types below
                                    // get plain quotes.
                                    case "nvarchar":
                                    case "nchar":
                                    case "ntext":
                                        sData = NVar.SQL_N + rwData[sColumnName].ToString().Replace("'", "''") + "'";
                                        break;
                                    case "varchar":
                                    case "char":
                                    case "text":
                                        sData = "'" + rwData[sColumnName].ToString().Replace("'", "''") + "'";
                                        break;
                                    case "bit":
                                        sData = "'" + NConvert.翻無是否為一零(rwData[sColumnName], 0) + "'";
                                        break;
                                    case "datetime":
                                    case "datetime2":
                                    case "smalldatetime":
                                        sData = "'" + Convert.ToDateTime(rwData[sColumnName]).ToString("yyy-MM-dd HH:mm:ss.fff") + "'";
                                        break;
                                    case "date":
                                        sData = "'" + Convert.ToDateTime(rwData[sColumnName]).ToString("yyy-MM-dd") + "'";
                                        break;
                                    case "time":
                                        sData = "'" + Convert.ToDateTime(rwData[sColumnName]).ToString("HH:mm:ss.fff") + "'";
                                        break;
                                    case "image":
                                    case "binary":
                                    case "varbinary":
                                        sData = "@" + sColumnName;
                                        break;
                                    default:
                                        // Types not listed, numeric ones included, are written as
                                        // quoted strings with doubled quotes, so 5 becomes '5'.
                                        sData = "'" + rwData[sColumnName].ToString().Replace("'", "''") + "'";
                                        break;
                                }
                            }
                        }

                        if (NVar.psInsertColumnList == "")
                        {
                            NVar.psInsertColumnList = NVar.psInsertColumnList + "(" + fxQuoteName(sColumnName);
                        }
                        else
                        {
                            NVar.psInsertColumnList = NVar.psInsertColumnList + ", " + fxQuoteName(sColumnName);
                        }
                        if (sResult == "")
                        {
                            sResult = sResult + "(" + sData;
                        }
                        else
                        {
                            sResult = sResult + ", " + sData;
                        }
                    }
                    break;
            }
            // The column list is closed only on this full path. The early return above leaves it
            // "".
            NVar.psInsertColumnList = NVar.psInsertColumnList + ")";
            return sResult + ")";
        }
        /// <summary>
        /// Turns table and list HTML into plain text in a fixed order. Cell and row tags become
        /// spaces and line breaks, a few entities are decoded, and then all remaining tags are
        /// removed. For example, "&lt;td&gt;a&lt;/td&gt;&lt;td&gt;b&lt;/td&gt;&lt;/tr&gt;" becomes
        /// " a b" followed by a new line. It expects a non-null string.
        /// </summary>
        public static String 翻HTML為文字(String sHTML)
        {
            if (!String.IsNullOrEmpty(sHTML.Trim()))
            {
                // Closing cell tags are removed. "<tr" followed by at least one character and ">"
                // is also removed, so a bare "<tr>" is left for the generic tag removal further
                // down.
                sHTML = Regex.Replace(sHTML, "</td>|<tr.+?>", "", RegexOptions.IgnoreCase);
                sHTML = Regex.Replace(sHTML, "<td[^>]*>", " ", RegexOptions.IgnoreCase);
                sHTML = Regex.Replace(sHTML, "</tr>|</ul>|<ol>", Environment.NewLine, RegexOptions.IgnoreCase);
                sHTML = Regex.Replace(sHTML, "&nbsp;?", " ", RegexOptions.IgnoreCase);
                sHTML = Regex.Replace(sHTML, "&amp;", "&", RegexOptions.IgnoreCase);
                sHTML = Regex.Replace(sHTML, "&#39;", "'", RegexOptions.IgnoreCase);
                // Runs after the specific replacements so that cell and row tags have already
                // become spaces and line breaks before every other tag is removed.
                sHTML = Regex.Replace(sHTML, "<[^>]*>", "", RegexOptions.IgnoreCase);
                sHTML = Regex.Replace(sHTML, "&quot", "\"", RegexOptions.IgnoreCase);
                return sHTML;
            }
            return "";
        }
        public static Int64 翻IPv4為大整數(String sIP)// "IP數": 192 * 256 的 3 次方 + 168 * 256 的 2 次方 + 1 * 256 的 1 次方 + 7 * 256 的 0 次方   -  192 * 16777216 + 168 * 65536 + 1 * 256 + 7
        {
            if (NVerify.查IPv4格式(sIP))
            {
                sIP = NTrim.除最後往後資料(sIP, ':', false);
                String[] sArrayIP = sIP.Trim().Split('.');
                // The first octet is parsed as long, so the whole sum is computed in 64 bits.
                // Octets of 128 and up times 16777216 would overflow Int32.
                return (long.Parse(sArrayIP[0]) * 16777216 + int.Parse(sArrayIP[1]) * 65536 + int.Parse(sArrayIP[2]) * 256 + int.Parse(sArrayIP[3]));
            }
            return 0;
        }
        public static String 解HTML為字串(String sHTML) //return 要替換成的字串
        {
            if (sHTML == null)
            {
                return "";
            }
            // Null becomes "". Other text is decoded by HttpUtility.HtmlDecode, so entities such
            // as "&amp;" become their characters.
            return HttpUtility.HtmlDecode(sHTML);
        }
        public static String 編字串為HTML(String sString)
        {
            if (sString == null)
            {
                return "";
            }
            // Null becomes ""; otherwise HttpUtility.HtmlEncode escapes characters such as <, >
            // and & as entities.
            return HttpUtility.HtmlEncode(sString);
        }
        public static String 解URL為字串(String iurlURL) //return 要替換成的字串
        {
            if (iurlURL == null)
            {
                return "";
            }
            // HttpUtility.UrlDecode turns %XX escapes back into characters and "+" into a space.
            return HttpUtility.UrlDecode(iurlURL);
        }
        public static String 解字串為URL(String sString) //return 要替換成的字串
        {
            if (sString == null)
            {
                return "";
            }
            // UrlEncodeUnicode writes non-ASCII characters as %uXXXX escapes, not as UTF-8 byte
            // escapes.
            return HttpUtility.UrlEncodeUnicode(sString);
        }
        /// <summary>
        /// Puts iSpace spaces after every character, then trims spaces at both ends. For example,
        /// "ABC" with 2 gives "A  B  C". Spaces at the ends of the input are trimmed too, and a
        /// negative iSpace makes new string throw.
        /// </summary>
        public static String 加字間空格(String sString, int iSpace)
        {
            int I = 0;
            int iTotal = 0;
            String sResult = "";

            iTotal = sString.Length;
            for (I = 0; I < iTotal; I++)
            {
                sResult = sResult + sString.Substring(I, 1) + new string(' ', iSpace);
            }
            return sResult.Trim(' '); //將前後空白去除
        }
        /// <summary>
        /// Splits on single spaces and joins the words as a list: one word comes back unchanged,
        /// two give "A &amp; B", and more give "A, B, C &amp; D". In that last case the loop adds
        /// each word up to the third from last with ", ", then the last two with " &amp; ".
        /// </summary>
        public static String 加字間句號和(String sString)
        {
            String[] sArray = null;
            String sHolder = "";
            int I = 0;
            int iUpper = 0;

            if (sString.Trim(' ') == null)
            {
                return "";
            }
            sArray = sString.Split(' ');
            iUpper = sArray.GetUpperBound(0);
            if (iUpper == 0)
            {
                return sString;
            }
            else if (iUpper == 1)
            {
                return sArray[0] + " & " + sArray[1];
            }
            else if (iUpper >= 2)
            {
                for (I = 0; I <= iUpper - 2; I++)
                {
                    sHolder = sHolder + sArray[I] + ", ";
                }
                sHolder = sHolder + sArray[iUpper - 1] + " & " + sArray[iUpper];
                return sHolder;
            }
            return "";
        }
        /// <summary>
        /// Inserts sAddWord right after the first sAfterWord found at or after iAfterIndex. Strings
        /// no longer than iAfterIndex, or without sAfterWord there, come back unchanged.
        /// </summary>
        public static String 加字於指定字後(String sString, String sAfterWord, Int32 iAfterIndex, String sAddWord)
        {
            if (sString.Trim(' ') == null)
            {
                return "";
            }
            else if (sString.Length <= iAfterIndex)
            {
                return sString;
            }
            // The search starts at iAfterIndex. For example, ("abcabc", "b", 2, "X") finds "b" at
            // 4 and inserts after it, giving "abcabXc".
            int iFound = sString.IndexOf(sAfterWord, iAfterIndex);
            if (iFound < 0) return sString;
            return sString.Insert(iFound + sAfterWord.Length, sAddWord);
        }
        #endregion OTHER FUNCTIONS
    }
}
