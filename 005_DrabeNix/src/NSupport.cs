/*
 * Loads the task settings file Task.xml from a local or remote web directory and applies it to
 * shared state in NVar, either as individual flags or as a whole DataSet that can be written back.
 * 讀工作 turns each row into a NVar.TASK_ flag, while 開工作XML至數據集 and 存數據集至工作XML move the file to and
 * from NVar.DATASET_TASK; the save call writes whatever that DataSet holds at the time. Each of
 * those three clears a status field on entry and sets it only after the work completes. On an
 * exception they show a message box in WinForms or store a captioned text in NVar.ERROR_MESSAGE.
 * 錯誤訊息 routes a caller's message the same way under a selectable policy.
 */
using System;
using System.Xml;     //XmlDocument, XmlNode
using System.Net;        //WebRequest, WebResponse
using System.Text;       //encoding
using System.Security.Cryptography;
using System.Windows.Forms;   //MessageBox
using System.Drawing;  //需參照 system.drawing.dll
using System.Data;            //需參照 System.Data.dll
using NVar = CalvaFen.NVar;
using NConvert = CalvaFen.NConvert;

namespace DrabeNix
{
      public static class NSupport
      {
            /// <summary>
            /// Reads each row's TaskID and TaskSet, plus TaskDetail for IDs 1 and 6, into the
            /// matching NVar flag. NVar.DATA_READ becomes true only when the file was read and
            /// every row processed, so callers can test it instead of catching exceptions.
            /// </summary>
            public static void 讀工作()
            {
                  NVar.DATA_READ = false;
                  NVar.ERROR_MESSAGE = "";
                  try
                  {
                        // Clearing the rows first keeps rows from an earlier read out of this
                        // pass. The flags themselves are not reset, so an ID missing from the file
                        // keeps whatever value it had before.
                        NVar.dsData.Clear();
                        // The directory value is joined directly to "Bin\\Task.xml", so it must
                        // already end with a path separator.
                        if (NVar.IS_LOCAL_SERVER) NVar.dsData.ReadXml(NVar.DIRECTORY_LOCAL_WEB + "Bin\\Task.xml");
                        else NVar.dsData.ReadXml(NVar.DIRECTORY_REMOTE_WEB + "Bin\\Task.xml");
                        // Only the first table is read; a file that yields no table makes
                        // Tables[0] throw, which lands in the catch with DATA_READ still false.
                        // When two rows carry the same TaskID, the later row wins.
                        foreach (DataRow row in NVar.dsData.Tables[0].Rows)
                        {
                              // IDs outside 1 to 10 match no case and are ignored.
                              switch (NConvert.翻無為零(row["TaskID"]))
                              {
                                    case 1:
                                          #region 伺服器工作
                                          // The second argument to 翻無為是否 is true here and for ID
                                          // 8, and false for every other ID.
                                          NVar.TASK_SERVER_ACTIVE = NConvert.翻無為是否(row["TaskSet"], true);
                                          // Detail text is kept only while the server task flag is
                                          // false; setting it true clears any earlier detail.
                                          if (NVar.TASK_SERVER_ACTIVE) NVar.TASK_SERVER_ACTIVE_DETAIL = "";
                                          else NVar.TASK_SERVER_ACTIVE_DETAIL = NConvert.翻無為空(row["TaskDetail"]);
                                          break;
                                          #endregion
                                    case 2:
                                          #region 設計工作
                                          NVar.TASK_DESIGN_MODE = NConvert.翻無為是否(row["TaskSet"], false);
                                          break;
                                          #endregion
                                    case 3:
                                          #region 關廣告
                                          NVar.TASK_HIDE_ADSENSE = NConvert.翻無為是否(row["TaskSet"], false);
                                          break;
                                          #endregion
                                    case 4:
                                          #region 關朋分
                                          NVar.TASK_HIDE_INTEXT_ADS = NConvert.翻無為是否(row["TaskSet"], false);
                                          break;
                                          #endregion
                                    case 5:
                                          #region 關統計
                                          NVar.TASK_DISABLE_STATISTIC = NConvert.翻無為是否(row["TaskSet"], false);
                                          break;
                                          #endregion
                                    case 6:
                                          #region 關遞交
                                          NVar.TASK_DISABLE_SUBMIT = NConvert.翻無為是否(row["TaskSet"], false);
                                          // Here the detail is kept only while TASK_DISABLE_SUBMIT
                                          // is false, and cleared when it is true.
                                          if (NVar.TASK_DISABLE_SUBMIT) NVar.TASK_DISABLE_SUBMIT_DETAIL = "";
                                          else NVar.TASK_DISABLE_SUBMIT_DETAIL = NConvert.翻無為空(row["TaskDetail"]);
                                          break;
                                          #endregion
                                    case 7:
                                          #region 關分析轉移
                                          NVar.TASK_DISABLE_ANALYSIS = NConvert.翻無為是否(row["TaskSet"], false);
                                          break;
                                          #endregion
                                    case 8:
                                          #region 關分店
                                          NVar.TASK_HIDE_AFFILIATE = NConvert.翻無為是否(row["TaskSet"], true);
                                          break;
                                          #endregion
                                    case 9:
                                          #region 關解禁
                                          NVar.TASK_DISABLE_UNBLOCK = NConvert.翻無為是否(row["TaskSet"], false);
                                          break;
                                          #endregion
                                    case 10:
                                          #region 關錄製
                                          NVar.TASK_DISABLE_RECORD = NConvert.翻無為是否(row["TaskSet"], false);
                                          break;
                                          #endregion
                              }
                        }
                        NVar.DATA_READ = true;
                  }
                  catch (Exception ex)
                  {
                        // The WinForms flag chooses between an immediate dialog and a stored
                        // message; in the stored case the caption prefix tells which operation
                        // failed.
                        if (NVar.IS_WINFORM) MessageBox.Show(ex.Message, "Read Task");
                        else NVar.ERROR_MESSAGE = "Read Task: " + ex.Message;
                  }
            } //讀工作

            /// <summary>
            /// Unlike 讀工作, this keeps the raw rows in NVar.DATASET_TASK and leaves the flags
            /// untouched, so the rows can be changed and written back with 存數據集至工作XML.
            /// </summary>
            public static void 開工作XML至數據集()
            {
                  NVar.SUCCESS = false;
                  NVar.ERROR_MESSAGE = "";
                  try
                  {
                        // Clearing before ReadXml stops the file's rows from being appended to
                        // rows already held.
                        NVar.DATASET_TASK.Clear();
                        if (NVar.IS_LOCAL_SERVER) NVar.DATASET_TASK.ReadXml(NVar.DIRECTORY_LOCAL_WEB + "Bin\\Task.xml");
                        else NVar.DATASET_TASK.ReadXml(NVar.DIRECTORY_REMOTE_WEB + "Bin\\Task.xml");
                        NVar.SUCCESS = true;
                  }
                  catch (Exception ex)
                  {
                        if (NVar.IS_WINFORM) MessageBox.Show(ex.Message, "Open Task");
                        else NVar.ERROR_MESSAGE = "Open Task: " + ex.Message;
                  }
            } //開工作XML至數據集

            /// <summary>
            /// Writes NVar.DATASET_TASK over Task.xml in the same directory that 開工作XML至數據集 reads,
            /// chosen by the same IS_LOCAL_SERVER test.
            /// </summary>
            public static void 存數據集至工作XML()
            {
                  NVar.SUCCESS = false;
                  NVar.ERROR_MESSAGE = "";
                  try
                  {
                        if (NVar.IS_LOCAL_SERVER) NVar.DATASET_TASK.WriteXml(NVar.DIRECTORY_LOCAL_WEB + "Bin\\Task.xml");
                        else NVar.DATASET_TASK.WriteXml(NVar.DIRECTORY_REMOTE_WEB + "Bin\\Task.xml");
                        NVar.SUCCESS = true;
                  }
                  catch (Exception ex)
                  {
                        if (NVar.IS_WINFORM) MessageBox.Show(ex.Message, "Save Task");
                        else NVar.ERROR_MESSAGE = "Save Task: " + ex.Message;
                  }
            } //存數據集至工作XML

            /// <summary>
            /// Unlike the three methods above, this does not clear NVar.ERROR_MESSAGE first, so an
            /// earlier message survives when nothing new is stored. The policy defaults to POP.ALL.
            /// </summary>
            public static void 錯誤訊息(string tMessage, string sCaption, NEnum.POP ePopMessage = NEnum.POP.ALL)
            {
                  #region Switch 輸出選項
                  switch (ePopMessage)
                  {
                        case NEnum.POP.ALL:
                              if (NVar.IS_WINFORM) MessageBox.Show(tMessage, sCaption, MessageBoxButtons.OK, MessageBoxIcon.Error);
                              else NVar.ERROR_MESSAGE = sCaption + ": " + tMessage;
                              break;
                        case NEnum.POP.EXCL_EXIST:
                              // With EXCL_EXIST the message is dropped entirely, not even stored,
                              // while NVar.EXIST is true.
                              if (!NVar.EXIST)
                              {
                                    if (NVar.IS_WINFORM) MessageBox.Show(tMessage, sCaption, MessageBoxButtons.OK, MessageBoxIcon.Error);
                                    else NVar.ERROR_MESSAGE = sCaption + ": " + tMessage;
                              }
                              break;
                        // NONE stores the message and never shows a dialog, even in WinForms.
                        case NEnum.POP.NONE:
                              NVar.ERROR_MESSAGE = sCaption + ": " + tMessage;
                              break;
                        // THROW_EX neither shows nor stores anything, and this method raises no
                        // exception itself.
                        case NEnum.POP.THROW_EX:
                              break;
                  }
                  #endregion

            } //錯誤訊息
      } //class
} //namespace
