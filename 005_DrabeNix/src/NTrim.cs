/*
 * String helpers that strip given substrings, cut at a character, drop separators or spaces, print
 * decimals without trailing zeros, and shorten control names and URLs. Most return "" for null,
 * while the regex-based URL helpers pass their input straight to Regex.Replace. 除標準文件夾網頁 finishes
 * with 除最後往後資料 to drop a trailing slash.
 */
using System;

namespace DrabeNix
{
      public static class NTrim
      {
            /// <summary>
            /// Removes every case-insensitive occurrence of each aRemove entry in turn, repeating
            /// until none is left. Removals that form a new match are caught too, so "xxyy" with
            /// "xy" becomes "xy" and then "". Empty entries are skipped, and a whitespace-only
            /// sentence returns "".
            /// </summary>
            public static string 除指定資料(string sWholeSentence, params string[] aRemove)
            {
                  #region 變數宣告
                  int iAddress = 0;
                  int iRemoveLength = 0;
                  #endregion

                  #region 程式內容
                  if (sWholeSentence == null) return "";

                  if (!String.IsNullOrEmpty(sWholeSentence.Trim()))
                  {
                        foreach (string sRemove in aRemove)
                        {
                              if (!String.IsNullOrEmpty(sRemove))
                              {
                                    iRemoveLength = sRemove.Length;
                                    do
                                    {
                                          // IndexOf is shifted by one so that 0 means not found
                                          // and ends the loop; the Remove below shifts back.
                                          iAddress = sWholeSentence.IndexOf(sRemove, StringComparison.OrdinalIgnoreCase) + 1;
                                          if (iAddress > 0)
                                          {
                                                sWholeSentence = sWholeSentence.Remove(iAddress - 1, iRemoveLength);
                                          }
                                    } while (iAddress != 0);
                              }
                        }
                        return sWholeSentence;
                  }
                  else
                  {
                        return "";
                  }
                  #endregion
            } //除指定資料

            /// <summary>
            /// Cuts the string at the first cCharacter. bAfterCharacter true keeps the character, so
            /// ("key=val", '=', true) gives "key=", and false gives "key". The result is trimmed.
            /// </summary>
            public static string 除往後資料(string sWholeSentence, char cCharacter, Boolean bAfterCharacter = false)
            {
                  #region 變數宣告
                  int iAddress = 0;
                  #endregion

                  #region 程式內容
                  if (string.IsNullOrEmpty(sWholeSentence)) return "";
                  iAddress = sWholeSentence.IndexOf(cCharacter);
                  // With no match the input is returned as is, untrimmed, unlike the cut results
                  // below.
                  if (iAddress < 0) return sWholeSentence;
                  if (bAfterCharacter) return sWholeSentence.Substring(0, iAddress + 1).Trim();
                  else
                  {
                        return sWholeSentence.Substring(0, iAddress).Trim();
                  }
                  #endregion
            } // 除往後資料

            /// <summary>
            /// Same as 除往後資料 but cuts at the last occurrence, so "a/b/c" with '/' gives "a/b", or
            /// "a/b/" when bAfterCharacter is true.
            /// </summary>
            public static string 除最後往後資料(string sWholeSentence, char cCharacter, Boolean bAfterCharacter = false)
            {
                  #region 變數宣告
                  int iAddress = 0;
                  #endregion

                  #region 程式內容
                  if (string.IsNullOrEmpty(sWholeSentence)) return "";
                  iAddress = sWholeSentence.LastIndexOf(cCharacter);
                  if (iAddress < 0) return sWholeSentence;
                  if (bAfterCharacter) return sWholeSentence.Substring(0, iAddress + 1).Trim();
                  else
                  {
                        return sWholeSentence.Substring(0, iAddress).Trim();
                  }
                  #endregion
            } // 除最後往後資料

            /// <summary>
            /// Drops cCharacter once when it is the last character after trimming, so "a,b, " gives
            /// "a,b". Otherwise the original, untrimmed string is returned.
            /// </summary>
            public static string 除最後資料(string sWholeSentence, char cCharacter)
            {
                  #region 變數宣告
                  int iAddress = 0;
                  int iLength = 0;
                  #endregion

                  #region 程式內容
                  if (string.IsNullOrEmpty(sWholeSentence)) return "";
                  iAddress = sWholeSentence.Trim().LastIndexOf(cCharacter);
                  iLength = sWholeSentence.Trim().Length;
                  // Index and length both come from the trimmed text, so they agree even when
                  // sWholeSentence has leading or trailing spaces. A whitespace cCharacter never
                  // matches here, since trimming has removed it from the end.
                  if (iAddress >= 0 && iAddress == iLength - 1)
                  {
                        return sWholeSentence.Trim().Substring(0, iAddress).Trim();
                  }
                  else
                  {
                        return sWholeSentence;
                  }
                  #endregion
            } // 除最後資料

            /// <summary>
            /// Removes every chrSplitter after trimming the ends. For example, "12-34-56" with '-'
            /// gives "123456". Null returns "".
            /// </summary>
            public static string 除句間符號(string sWholeSentence, char chrSplitter)
            {
                  #region 變數宣告

                  System.String[] split = null;
                  System.String trimSentence;

                  #endregion

                  #region 程式內容
                  if (sWholeSentence == null) return "";
                  trimSentence = "";
                  // Trimming happens before the split, so spaces next to inner separators stay: "
                  // 12 - 34 " with '-' gives "12  34".
                  split = sWholeSentence.Trim().Split(chrSplitter);

                  foreach (string sSingleWord in split)
                  {
                        trimSentence = trimSentence + sSingleWord;
                  }
                  return trimSentence;
                  #endregion
            } //除句間符號

            public static string 除空格(string sWholeSentence)
            {
                  #region 變數宣告
                  Int32 icount;
                  System.String sString;
                  #endregion

                  #region 程式內容
                  sString = "";
                  if (sWholeSentence == null) return "";
                  // Only the ASCII space is dropped; tabs, line breaks and other whitespace stay.
                  for (icount = 0; icount < sWholeSentence.Length; icount++)
                  {
                        if (sWholeSentence.Substring(icount, 1) != " ")
                        {
                              sString = sString + sWholeSentence.Substring(icount, 1);
                        }
                  }
                  return sString;
                  #endregion
            } //除空格

            public static string 除小數點之零(Decimal dNumber)
            {
                  #region 變數宣告
                  Int32 i = 0;
                  Decimal dCheckZero = 0;
                  #endregion

                  #region 程式內容
                  // Whole values go through Convert.ToInt32, so they must lie within Int32 range;
                  // 3m gives "3".
                  if (dNumber % 1 == 0)
                  {
                        return Convert.ToString(Convert.ToInt32(dNumber));
                  }
                  else
                  {
                        // Scales by 10, 100 and so on until the product is whole. For 1.250m, i=1
                        // gives 12.5 and i=2 gives 125, so i is 2 and the result is "1.25".
                        do
                        {
                              i++;
                              dCheckZero = dNumber * (decimal)Math.Pow(10, i);
                        } while (!(dCheckZero % 1 == 0));
                        // The "f" format uses the current culture's decimal separator.
                        return dNumber.ToString("f" + Convert.ToString(i));
                  }
                  #endregion
            } //除小數點之零

            /// <summary>
            /// Strips a three-letter prefix listed in asControl after first passing the name
            /// through NExtract.取指定資料. A name without a listed prefix is returned as that call left
            /// it.
            /// </summary>
            public static string 除物件名重複種類碼(string sControlName)
            {
                  #region 程式內容
                  #region 變數宣告
                  string[] asControl = { "gbx", "tab", "grd", "btn", "lbl", "txt", "inf", "chk", "rad", "frm", "fie", "sum", "spe" };
                  
                  #endregion

                  sControlName = DrabeNix.NExtract.取指定資料(sControlName, 0, '0');
                  // The prefix test reads three characters, so the value from 取指定資料 must be at
                  // least three characters long. Matching is case-sensitive, so "BTN" is not
                  // stripped.
                  if (Array.IndexOf(asControl, sControlName.Substring(0, 3)) >= 0)
                  {
                        return DrabeNix.NExtract.取往後資料(sControlName, 3);
                  }
                  else
                  {
                        return sControlName ;
                  }
                  #endregion
            } //除物件名重複種類碼


            public static string 除網址開頭(string iurlURL)
            {
                  return System.Text.RegularExpressions.Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://|www.", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase);

            }//除網址開頭

            public static String 除標準文件夾網頁(String iurlAddress)
            {
                  // Folder names are replaced by a single slash, then a default page is replaced
                  // the same way. So "site.com/Product/Default.aspx" becomes
                  // "site.com/Default.aspx", then "site.com/", and the check below leaves
                  // "site.com".
                  iurlAddress = System.Text.RegularExpressions.Regex.Replace(iurlAddress, "/Product/|/Gallery/|/Directory/|/Download/|/Domains/", "/", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Trim();
                  iurlAddress = System.Text.RegularExpressions.Regex.Replace(iurlAddress, "/Default.aspx|/Index.htm", "/", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Trim();
                  if (iurlAddress.EndsWith("/"))
                  {
                        iurlAddress = DrabeNix.NTrim.除最後往後資料(iurlAddress, '/', false);
                  }
                  return iurlAddress;
            }
      } //class
} //namespace
