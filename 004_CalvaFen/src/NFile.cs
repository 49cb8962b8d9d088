/*
 * Static helpers for saving and loading files, downloading web content, resizing images and
 * preparing folders and file names, which report their outcome through shared NVar fields. Most
 * methods clear NVar.SUCCESS, NVar.FILE_WRITE or NVar.ERROR_MESSAGE first and set the flag to true
 * only after the work is done, so callers read these fields right after the call. A bPopMessage of
 * true reports failures in a message box, or in NVar.ERROR_MESSAGE in some methods when
 * NVar.IS_WINFORM is false; false rethrows the exception. Hashtables are saved with
 * BinaryFormatter as hidden files and read back through HashtableBinder. The two hashtable loaders
 * return the two-entry table from 創虛擬散列表 when the file is missing and the message box is used.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Data.SQLite;
using System.Drawing;
using System.IO;
using System.Management;
using System.Net;
using System.Net.Mail;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.AccessControl;
using System.Text;
using System.Text.RegularExpressions;
using System.Web;
using System.Windows.Forms;
using CalvaFen;

namespace CalvaFen
{
    /// <summary>
    /// Stateless apart from the shared NVar fields, so any method can be called on its own, but
    /// NVar.SUCCESS, NVar.FILE_WRITE and NVar.ERROR_MESSAGE hold only the latest call's result.
    /// </summary>
    public static class NFile
    {
        /// <summary>
        /// Only Hashtable, string, DateTime, decimal and primitive types may be read back from a
        /// binary file; any other type throws SerializationException. A new value type stored in a
        /// saved hashtable must be added here too, or the file will no longer open. DrabeNix reads its
        /// binary files through this binder too.
        /// </summary>
        public sealed class HashtableBinder : SerializationBinder
        {
            /// <summary>
            /// Type.GetType with throwOnError false returns null for a name it cannot resolve, so
            /// an unknown type falls through to the exception below instead of failing inside
            /// GetType.
            /// </summary>
            public override Type BindToType(string assemblyName, string typeName)
            {
                Type allowedType = Type.GetType(typeName + ", " + assemblyName, false);
                // IsPrimitive covers types such as int, long, double, bool and char, but not
                // decimal, string or DateTime, which is why those three are listed explicitly.
                if (allowedType != null && (allowedType == typeof(Hashtable) || allowedType == typeof(string) || allowedType == typeof(DateTime) || allowedType == typeof(decimal) || allowedType.IsPrimitive))
                { return allowedType; }
                throw new SerializationException("Unexpected type in binary file: " + typeName);
            }
        }
        /// <summary>
        /// A null byte array and a wrong extension are always reported by message box or
        /// NVar.ERROR_MESSAGE and never thrown, whatever bPopMessage says; only exceptions from
        /// decoding or saving follow the bPopMessage rule.
        /// </summary>
        public static void 存字節陣列至JPEG檔(string pathJPEGFilePath, byte[] ImageInBytes, bool bPopMessage = true)
        { NVar.ERROR_MESSAGE = "";
            // The comparison is case-sensitive, so whatever NExtract.取最後資料 returns for the '.'
            // separator must be exactly "jpg" or "jpeg" for the save to go ahead.
            if (NExtract.取最後資料(pathJPEGFilePath, '.') == "jpg"
                || NExtract.取最後資料(pathJPEGFilePath, '.') == "jpeg")
            { if(ImageInBytes != null)
                { try
                    { 
                        // The bytes are decoded with NConvert.變字節陣列為圖像, while the PNG and BMP
                        // savers use NConvert.變字節陣列為位圖; the image is re-encoded as JPEG, whatever
                        // format the bytes held.
                        NConvert.變字節陣列為圖像(ImageInBytes, true).Save(pathJPEGFilePath, System.Drawing.Imaging.ImageFormat.Jpeg); 
                    }
                    catch (Exception ex)
                    { if (bPopMessage)
                        { if(NVar.IS_WINFORM)
                            {MessageBox.Show(ex.Message, "Save Byte to JPEG File"); }
                            else
                            {NVar.ERROR_MESSAGE = ex.Message;}
                        }
                        else { throw ex; }
                    }
                }
                else
                { if (NVar.IS_WINFORM)
                    { MessageBox.Show("Image Source is empty", "No Image"); return; }
                    else
                    {NVar.ERROR_MESSAGE = "Image Source is empty"; return; }
                }
            }
            else
            { if (NVar.IS_WINFORM)
                { MessageBox.Show("Incompatible file extention", "Save Byte to JPEG File"); return;}
                else
                {NVar.ERROR_MESSAGE = "Incompatible file extention"; return;}
            }
        }
        /// <summary>
        /// Same flow as the JPEG saver, but only the exact text "png" is accepted as the extension.
        /// </summary>
        public static void 存字節陣列至PNG檔(string pathPNGFilePath, byte[] ImageInBytes, bool bPopMessage = true)
        {NVar.ERROR_MESSAGE = "";
            if (NExtract.取最後資料(pathPNGFilePath, '.') == "png")
            {
                if (ImageInBytes != null)
                {
                    try { 
                        // Save overwrites any existing file at the path and re-encodes the decoded
                        // bitmap as PNG.
                        NConvert.變字節陣列為位圖(ImageInBytes, true).Save(pathPNGFilePath, System.Drawing.Imaging.ImageFormat.Png); 
                    }
                    catch (Exception ex)
                    {if (bPopMessage)
                        { if(NVar.IS_WINFORM)
                            {MessageBox.Show(ex.Message, "Save Byte to PNG File"); }
                            else
                            {NVar.ERROR_MESSAGE = ex.Message;}
                        }
                        else { throw ex; }
                    }
                }
                else
                {if (NVar.IS_WINFORM)
                    { MessageBox.Show("Image Source is empty", "No Image"); return; }
                    else
                    {NVar.ERROR_MESSAGE =  "Image Source is empty"; return; }
                }
            }
            else
            {if (NVar.IS_WINFORM)
                {MessageBox.Show("Incompatible file extention", "Save Byte to PNG File"); return;}
                else
                {NVar.ERROR_MESSAGE =  "Incompatible file extention"; return; }
            }
        }
        /// <summary>
        /// Same flow as the PNG saver, but the extension must be exactly "bmp" and the output is
        /// written in BMP format.
        /// </summary>
        public static void 存字節陣列至BMP檔(string pathBMPFilePath, byte[] ImageInBytes, bool bPopMessage = true)
        {NVar.ERROR_MESSAGE = "";
            if (NExtract.取最後資料(pathBMPFilePath, '.') == "bmp")
            {
                if (ImageInBytes != null)
                {
                    try { 
                        NConvert.變字節陣列為位圖(ImageInBytes, true).Save(pathBMPFilePath, System.Drawing.Imaging.ImageFormat.Bmp); 
                    }
                    catch (Exception ex)
                    {if (bPopMessage)
                        {if(NVar.IS_WINFORM)
                            { MessageBox.Show(ex.Message, "Save Byte to BMP File"); }
                            else
                            {NVar.ERROR_MESSAGE = ex.Message;}
                        }
                        else { throw ex; }
                    }
                }
                else
                {if (NVar.IS_WINFORM)
                    { MessageBox.Show("Image Source is empty", "No Image"); return; }
                    else
                    { NVar.ERROR_MESSAGE = "Image Source is empty"; return; }
                }
            }
            else
            {if (NVar.IS_WINFORM)
                { MessageBox.Show("Incompatible file extention", "Save Byte to BMP File"); return; }
                else
                {NVar.ERROR_MESSAGE =  "Incompatible file extention"; return; }

            }
        }
        /// <summary>
        /// NVar.SUCCESS is false until the write and the hide step both return; with bPopMessage
        /// true, a failure inside 隱藏文件 only shows its own message, so SUCCESS still ends true.
        /// </summary>
        public static void 存散列表至二元檔(string pathBinFilePath, Hashtable htHashTable, bool bPopMessage)
        {
            NVar.SUCCESS = false;
            try
            {  if (File.Exists(pathBinFilePath)) { File.Delete(pathBinFilePath); }
               // The old file is deleted first because File.OpenWrite opens an existing file
               // without truncating it, so a shorter table would leave the tail of the old content
               // behind; on the fresh file the Seek to End stays at position 0.
               FileStream fileStream = File.OpenWrite(pathBinFilePath);
               fileStream.Seek(0, SeekOrigin.End);
               BinaryFormatter binaryFormatter = new BinaryFormatter();
               binaryFormatter.Serialize(fileStream, htHashTable);
               fileStream.Close();
               // The saved file is marked hidden, and 隱藏文件 sets Hidden as the only attribute.
               隱藏文件(pathBinFilePath, true, bPopMessage);
                NVar.SUCCESS = true;
            }
            catch (Exception ex)
            {if (bPopMessage)
                {MessageBox.Show(ex.Message, "Save to binary file", MessageBoxButtons.OK, MessageBoxIcon.Hand);}
                else
                { throw ex; }
            }
        }
        /// <summary>
        /// Same steps as the hashtable saver, but a single string is serialized, so the file holds
        /// one string object rather than a table.
        /// </summary>
        public static void 存字串至二元檔(string tTextContain, string pathBinFilePath, bool bPopMessage)
        {
            NVar.SUCCESS = false;
            try
            {
                // Deleting first lets the non-truncating File.OpenWrite start from an empty file.
                if (File.Exists(pathBinFilePath)) { File.Delete(pathBinFilePath); }
                FileStream fileStream = File.OpenWrite(pathBinFilePath);
                fileStream.Seek(0, SeekOrigin.End);
                BinaryFormatter binaryFormatter = new BinaryFormatter();
                binaryFormatter.Serialize(fileStream, tTextContain);
                fileStream.Close();
                隱藏文件(pathBinFilePath, true, bPopMessage);
                NVar.SUCCESS = true;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                { MessageBox.Show(ex.Message, "Save to binary file", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                else
                { throw ex; }
            }
        }
        /// <summary>
        /// File.CreateText creates or overwrites the file as UTF-8; this overload always shows
        /// failures in a message box and never throws.
        /// </summary>
        public static void 存字串至文件檔(string tTextContain, string pathTextFile)
        { NVar.SUCCESS = false;
            StreamWriter WriteToTextFile = null;
            try
            { WriteToTextFile = System.IO.File.CreateText(pathTextFile);
                WriteToTextFile.Write(tTextContain);
                NVar.SUCCESS = true;
                WriteToTextFile.Close();
            }
            catch (Exception ex)
            { MessageBox.Show(ex.Message + "\nFail to save file"); }
        }
        /// <summary>
        /// Same write as the two-argument overload, but bPopMessage false rethrows instead of
        /// showing the message box.
        /// </summary>
        public static void 存字串至文件檔(string tTextContain, string pathTextFile, bool bPopMessage)
        { NVar.SUCCESS = false;
            StreamWriter WriteToTextFile = null;
            try
            { WriteToTextFile = System.IO.File.CreateText(pathTextFile);
                WriteToTextFile.Write(tTextContain);
                NVar.SUCCESS = true;
                WriteToTextFile.Close();
            }
            catch (Exception ex)
            {if (bPopMessage)
                {MessageBox.Show(ex.Message + "\nFail to save file"); }
                else
                { throw ex; }
            }
        }
        /// <summary>
        /// Appends one entry plus a blank line to the log file, creating the file if it is missing;
        /// this method never throws, since errors go to a message box or NVar.ERROR_MESSAGE. It
        /// also overwrites the shared NVar.sPopTitle.
        /// </summary>
        public static void 加紀錄至文件檔(string tLogContain, string pathLogFile, string sIP = "", bool bPopMessage = false)
        {NVar.sPopTitle = "Save To Text File";
            StreamWriter WriteToTextFile = null;
            try
            { WriteToTextFile = System.IO.File.AppendText(pathLogFile);
                // The time is UTC shifted by a fixed 8 hours; "yyy" prints the full year for
                // four-digit years. With no IP the entry reads "time|text", otherwise
                // "time|ip|text".
                if(string.IsNullOrEmpty(sIP.Trim()))
                {WriteToTextFile.WriteLine(System.DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") + "|" + tLogContain); }
                else
                { WriteToTextFile.WriteLine(System.DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") + "|" + sIP + "|" + tLogContain); }
                // The empty line separates entries, so each log entry takes two lines in the file.
                WriteToTextFile.WriteLine(""); 
                WriteToTextFile.Close(); 
            }
            catch (Exception ex)
            { if (bPopMessage)
                { if (NVar.IS_WINFORM) { MessageBox.Show(ex.Message, NVar.sPopTitle); }
                    else { NVar.ERROR_MESSAGE = NVar.sPopTitle + ": " + ex.Message; } 
                }
                else { NVar.ERROR_MESSAGE = NVar.sPopTitle + ": " + ex.Message; }
            }
        
        }
        /// <summary>
        /// Errors are logged to one file per month under the Error folder of
        /// NVar.DIRECTORY_APPLICATION_DATA, three lines per entry: "time | object | message", the
        /// query indented with "   - ", then a blank line.
        /// </summary>
        public static void 加程式錯誤至文件檔(string sObjectName, string tMessage, string tQuery, bool bPopMessage = false)
        {NVar.sPopTitle = "Log Error To File";
            StreamWriter sw = null;
            try
            { 檢增文件夾(NVar.DIRECTORY_APPLICATION_DATA + "Error", true);
                // The paths are joined by plain concatenation, so NVar.DIRECTORY_APPLICATION_DATA
                // must end with a separator; "yyyMM" puts the year then the two-digit month in the
                // file name, which starts a new file each month.
                sw = System.IO.File.AppendText(NVar.DIRECTORY_APPLICATION_DATA + @"Error\ErrorLog" + DateTime.UtcNow.AddHours(8).ToString("yyyMM") + ".txt");
                sw.WriteLine(System.DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") + " | "+ sObjectName + " | " + tMessage);
                sw.WriteLine("   - " + tQuery);
                sw.WriteLine("");  
                sw.Close();  
            }
            catch (Exception ex)
            { if (bPopMessage)
                { if (NVar.IS_WINFORM) { MessageBox.Show(ex.Message, NVar.sPopTitle); }
                    else { NVar.ERROR_MESSAGE = NVar.sPopTitle + ": " + ex.Message; } 
                }
                else { NVar.ERROR_MESSAGE = NVar.sPopTitle + ": " + ex.Message; }
            }
            finally
            {
                if (sw != null)
                { sw.Dispose(); }
            }
        }
        /// <summary>
        /// Uploads one local file in a single request, reading the whole file into memory first;
        /// the server's status text is shown or stored in NVar.ERROR_MESSAGE even when the upload
        /// succeeds.
        /// </summary>
        public static void FTP上載(string sFTPUserName, string sFTPPassword, string dirLocalFolder, string fileLocalFileName, string iurlRemoteFTP, string ifileRemoteFileName = "", bool bPopMessage = true)
        {
            try
            {
                // With no remote name given, the file keeps its local name on the server.
                if (string.IsNullOrEmpty(ifileRemoteFileName)) { ifileRemoteFileName = fileLocalFileName; }
                Uri serverUri = new Uri(iurlRemoteFTP + ifileRemoteFileName);
                // A URL with any scheme other than ftp is reported in a message box regardless of
                // bPopMessage, and nothing is sent.
                if (serverUri.Scheme == Uri.UriSchemeFtp)
                {
                    FtpWebRequest requestFTP = (FtpWebRequest)WebRequest.Create(serverUri);
                    requestFTP.Method = WebRequestMethods.Ftp.UploadFile;
                    requestFTP.Credentials = new NetworkCredential(sFTPUserName, sFTPPassword);
                    byte[] bytes = System.IO.File.ReadAllBytes(dirLocalFolder + fileLocalFileName);
                    Stream reqStream = requestFTP.GetRequestStream();
                    reqStream.Write(bytes, 0, bytes.Length);
                    reqStream.Close();
                    reqStream.Dispose();
                    FtpWebResponse response = (FtpWebResponse)requestFTP.GetResponse();
                    if (bPopMessage)
                    { MessageBox.Show(response.StatusDescription, "FTP File Upload"); }
                    else { NVar.ERROR_MESSAGE = response.StatusDescription; }
                    response.Close();
                }
                else
                { MessageBox.Show("Incorrect FTP address"); }
            }
            catch (Exception ex)
            {if (bPopMessage)
                { MessageBox.Show(ex.Message, "FTP File Upload"); }
                else
                { throw ex; }
            }
        }
        /// <summary>
        /// Downloads the file at folder URL plus file name and decodes the bytes as UTF-8; with
        /// bPopMessage true a failure returns an empty string after the message box.
        /// </summary>
        public static string 下載資料(string idirWebFolder, string ifileFileName, bool bPopMessage)
        {
            WebClient client = new WebClient();
            try
            {
                byte[] data = client.DownloadData(idirWebFolder + ifileFileName);
                return Encoding.UTF8.GetString(data);
            }
            catch (Exception ex)
            {if (bPopMessage)
                {MessageBox.Show(ex.Message, "Download Data"); }
                else
                {throw ex; }
                return "";
            }
        }
        /// <summary>
        /// Same as the folder-and-name overload, but takes the complete URL in one argument.
        /// </summary>
        public static string 下載資料(string iurlWebFileName, bool bPopMessage)
        {
            WebClient client = new WebClient();
            try
            {
                byte[] data = client.DownloadData(iurlWebFileName);
                return Encoding.UTF8.GetString(data);
            }
            catch (Exception ex)
            {if (bPopMessage)
                { MessageBox.Show(ex.Message, "Download Data"); }
                else
                { throw ex; }
                return "";
            }
        }
        /// <summary>
        /// Downloads the text like 下載資料, then removes every run from "&lt;" to the next "&gt;".
        /// </summary>
        public static string 下載文字(string idirWebFolder, string ifileFileName, bool bPopMessage)
        {
            WebClient webClient = new WebClient();
            try
            {
                byte[] txtcontent = webClient.DownloadData(idirWebFolder + ifileFileName);
                // The pattern needs a closing ">", so "<b>Hi</b>" becomes "Hi", while "a < b > c"
                // becomes "a  c" and a lone "<" is kept.
                return Regex.Replace(Encoding.UTF8.GetString(txtcontent), "<[^>]*>", "");
            }
            catch (Exception ex)
            {if (bPopMessage)
                { MessageBox.Show(ex.Message, "Download Text"); }
                else
                { throw ex; }
                return "";
            }
        }
        /// <summary>
        /// Returns null after reporting when bPopMessage is true and the download or decoding
        /// fails.
        /// </summary>
        public static Image 下載圖像(string iurlImage, bool bPopMessage)
        { NVar.ERROR_MESSAGE = "";
            try
            {
                WebClient wc = new WebClient();
                byte[] data = wc.DownloadData(iurlImage);
                // The MemoryStream is left open because GDI+ needs the source stream for as long
                // as the Bitmap built from it is used.
                MemoryStream ms = new MemoryStream(data);
                return new Bitmap(ms);
            }
            catch (Exception ex)
            {if (bPopMessage)
                { if (NVar.IS_WINFORM) { MessageBox.Show(ex.Message, "Download Image"); }
                    else {NVar.ERROR_MESSAGE = ex.Message; }  
                }
                else
                { throw ex; }
                return null;
            }
        }
        /// <summary>
        /// Same as 下載圖像 but typed as Bitmap, so callers get bitmap members without a cast.
        /// </summary>
        public static Bitmap 下載位圖(string iurlImage, bool bPopMessage)
        { NVar.ERROR_MESSAGE = "";
            try
            {
                WebClient wc = new WebClient();
                byte[] data = wc.DownloadData(iurlImage);
                MemoryStream ms = new MemoryStream(data);
                return new Bitmap(ms);
            }
            catch (Exception ex)
            {if (bPopMessage)
                { if (NVar.IS_WINFORM) { MessageBox.Show(ex.Message, "Download Image"); }
                    else {NVar.ERROR_MESSAGE = ex.Message; }   
                }
                else
                { throw ex; }
                return null;
            }
        }
        /// <summary>
        /// Both sizes positive give that exact size; both zero give null after the image has still
        /// been downloaded; otherwise the missing side keeps the aspect ratio.
        /// </summary>
        public static Image 下載圖像_改尺寸(string iurlImage, int iWidth, int iHeight, bool bPopMessage)
        { NVar.ERROR_MESSAGE = "";
            Image gDownloadedImg = null;
            try
            {
                gDownloadedImg = 下載圖像(iurlImage, bPopMessage);
                // For a 400 by 300 image with iWidth 200 and iHeight 0, the height becomes 200 /
                // 400 * 300 = 150; with iWidth 0 and iHeight 150, the width is worked out the same
                // way and is also 200.
                if (iWidth > 0 && iHeight > 0)
                { return gDownloadedImg.GetThumbnailImage(iWidth, iHeight, null, new IntPtr()); }
                else if (iWidth == 0 && iHeight == 0) { return null; }
                else if (iWidth > 0)
                { return gDownloadedImg.GetThumbnailImage(iWidth, Convert.ToInt32(((double)iWidth / gDownloadedImg.Width) * gDownloadedImg.Height), null, new IntPtr()); }
                else
                { return gDownloadedImg.GetThumbnailImage(Convert.ToInt32(((double)iHeight / gDownloadedImg.Height) * gDownloadedImg.Width), iHeight, null, new IntPtr()); }
            }
            catch (Exception ex)
            {if (bPopMessage)
                { if (NVar.IS_WINFORM) { MessageBox.Show(ex.Message, "Download & resize Image"); }
                    else {NVar.ERROR_MESSAGE = ex.Message; }   
                }
                else
                { throw ex; }
                return null;
            }
        }
        /// <summary>
        /// A null, empty or missing path is reported per ePopMessage like a read error, except that
        /// THROW_EX raises a new NullReferenceException carrying "File not found." rather than a
        /// file exception.
        /// </summary>
        public static string 開文件檔至字串(string pathFilePath, NEnum.POP ePopMessage)
        {if (!string.IsNullOrEmpty(pathFilePath) && File.Exists(pathFilePath))
            {
                StreamReader sr = null;
                try
                { sr = File.OpenText(pathFilePath);
                    return sr.ReadToEnd();
                }
                catch (Exception ex)
                {switch (ePopMessage)
                    {case NEnum.POP.THROW_EX:
                            throw ex;
                        // NONE suppresses all reporting, so the caller only sees an empty string;
                        // every other POP value falls to the message box.
                        case NEnum.POP.NONE:
                            break; 
                     default:
                            System.Windows.Forms.MessageBox.Show(ex.Message, "Reading file"); 
                            break;
                    }
                    return "";
                }
                finally
                { if (sr != null) sr.Close(); }
            }
            else
            { switch (ePopMessage)
                {
                    case NEnum.POP.THROW_EX:
                        throw new NullReferenceException("File not found.");
                    case NEnum.POP.NONE:
                        break;
                    default:
                        System.Windows.Forms.MessageBox.Show("File not found");
                        break;
                }
                return "";
            }
        }
        /// <summary>
        /// The result depends on the case: a missing file gives the placeholder table from 創虛擬散列表,
        /// a read failure with bPopMessage true gives an empty table, and a success gives the saved
        /// table.
        /// </summary>
        public static Hashtable 開二元檔至散列表(string pathBinFilePath, bool bPopMessage)
        {
            Hashtable hs = new Hashtable(); 
            BinaryFormatter bF = new BinaryFormatter();
            // The binder makes deserialization fail for any type not on its list, so a table
            // holding other value types ends in the catch below.
            bF.Binder = new HashtableBinder();
            try
            {
                if (File.Exists(pathBinFilePath))
                {
                    FileStream fsBIN = File.OpenRead(pathBinFilePath);
                    hs = (Hashtable)bF.Deserialize(fsBIN);
                    fsBIN.Close();
                    return hs;
                }
                else 
                {
                    // A missing file is not an error here; the caller gets the two placeholder
                    // entries instead.
                    return 創虛擬散列表();
                }
            }
            catch (Exception ex)
            { if (bPopMessage)
                {MessageBox.Show(ex.Message, "Open Bin File", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
               else
                {throw ex; }
                return hs;
            }
        }
        /// <summary>
        /// NVar.SUCCESS is reset only when the file exists, so on a missing file it keeps whatever
        /// value an earlier call left.
        /// </summary>
        public static Hashtable 開文件檔至散列表(string pathTextFilePath, bool bPopMessage)
        {
            if (System.IO.File.Exists(pathTextFilePath))
            {  NVar.SUCCESS = false;
                Hashtable hashLine = new Hashtable();
                string line = null;
                string[] words = null;
                StreamReader sr = null;
                try
                { sr = System.IO.File.OpenText(pathTextFilePath);
                    do
                    { line = sr.ReadLine();
                        if (line != null)
                        { words = line.Split('|');
                            // Only lines with exactly one "|" are used, and both sides are
                            // trimmed: "Title | Main" gives key "Title" and value "Main", while
                            // "a|b|c" and lines without "|" are skipped.
                            if (words.GetUpperBound(0) == 1)
                            { hashLine.Add(words[0].Trim(), words[1].Trim()); }
                        }
                    } while (line != null);
                    NVar.SUCCESS = true;
                    return hashLine;
                }
                catch (Exception ex)
                { if (bPopMessage)
                    {MessageBox.Show(ex.Message, "Open Text File", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                    else
                    { throw ex; }
                    // A key that appears twice makes Hashtable.Add throw, so that case ends here
                    // and returns the placeholder table, or rethrows when bPopMessage is false.
                    return 創虛擬散列表();
                }
                finally
                { if (sr != null) sr.Close(); }
            }
            else
            { if (bPopMessage)
                {MessageBox.Show("File not found", "Open Text File", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
               else
                { throw new FileNotFoundException("File not found"); }
                return 創虛擬散列表();
            }
        }
        /// <summary>
        /// On a missing file, bPopMessage true returns an empty DataSet after the message, and
        /// false throws FileNotFoundException.
        /// </summary>
        public static DataSet 開XML檔至數據集(string pathXMLFile, bool bPopMessage)
        {
            DataSet XmlDataSet = new DataSet();
            if (System.IO.File.Exists(pathXMLFile) == true)
            {
                try
                { XmlDataSet.ReadXml(pathXMLFile);
                    return XmlDataSet;
                }
                catch (Exception ex)
                { if (bPopMessage)
                    { MessageBox.Show(ex.Message, "Read XML File", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                    else
                    { throw ex; }
                    // The same DataSet object is returned, holding whatever ReadXml had loaded
                    // before it failed.
                    return XmlDataSet;
                }
            }
            else
            { if (bPopMessage) { MessageBox.Show(pathXMLFile + " is not found."); } 
                    else
                { throw new FileNotFoundException("XML not found."); }
                return XmlDataSet;
            }
        }
        /// <summary>
        /// DataSet.ReadXml also accepts a URL, so the XML is fetched and parsed in one call;
        /// NVar.SUCCESS becomes true only after parsing completes.
        /// </summary>
        public static DataSet 開互聯網XML檔至數據集(string iurlXMLFile, bool bPopMessage)
        { NVar.ERROR_MESSAGE = "";
            NVar.SUCCESS = false;
            DataSet XmlDataSet = new DataSet();
            try
            { XmlDataSet.ReadXml(iurlXMLFile);
                NVar.SUCCESS = true;
                return XmlDataSet;
            }
            catch (Exception ex)
            { if (bPopMessage)
                {if(NVar.IS_WINFORM)
                    { MessageBox.Show(ex.Message, "Read web XML File", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                    else
                    { NVar.ERROR_MESSAGE = ex.Message; }   
                }
                else
                { throw ex; }
                return XmlDataSet;
            }
        }
        /// <summary>
        /// Both sizes zero return the same Bitmap instance, not a copy; every other case draws into
        /// a new bitmap.
        /// </summary>
        public static Bitmap 改圖像_尺寸(Bitmap gSourceImage, int iWidth, int iHeight, bool bPopMessage = true)
        { NVar.ERROR_MESSAGE = "";
            if (iWidth == 0 && iHeight == 0) { return gSourceImage; }
            try
            {
                // When one side is zero or negative, it is derived from the other: for an 800 by
                // 600 source with iWidth 0 and iHeight 300, the width becomes 300 / 600 * 800 =
                // 400.
                if (iWidth <= 0 || iHeight <= 0)
                {
                    if (iWidth > 0)
                    { iHeight = Convert.ToInt32(((double)iWidth / (double)gSourceImage.Width) * gSourceImage.Height); }
                    else
                    { iWidth = Convert.ToInt32(((double)iHeight / (double)gSourceImage.Height) * gSourceImage.Width); }
                }
                // A side that is still zero or negative here makes the Bitmap constructor throw,
                // which is reported through the catch.
                Bitmap bmResult = new Bitmap(iWidth, iHeight);
                Graphics g = System.Drawing.Graphics.FromImage(bmResult);
                // The source is drawn one pixel wider and taller than the result, so it reaches
                // past the right and bottom edges and the overhang is clipped.
                g.DrawImage(gSourceImage, 0, 0, bmResult.Width + 1, bmResult.Height + 1);
                return bmResult;
            }
            catch (Exception ex)
            { if (bPopMessage)
                {if(NVar.IS_WINFORM)
                    { MessageBox.Show(ex.Message, "Resize Bitmap"); }
                    else
                    { NVar.ERROR_MESSAGE = ex.Message; }   
                }
                else
                { throw ex; }
                return null;
            }
        }
        /// <summary>
        /// Builds a new two-entry table on each call, keyed nblCopyright and nblWebSite, which the
        /// loaders return as a fallback.
        /// </summary>
        public static Hashtable 創虛擬散列表()
        {Hashtable htDummy = new Hashtable();
            htDummy.Add("nblCopyright", "Sample Vendor Ltd. All rights reserved");
            htDummy.Add("nblWebSite", "www.vendor.example");
            return htDummy;
        }
        /// <summary>
        /// Replaces the value of an existing key, or adds it, by removing it first, because
        /// Hashtable.Add throws on a duplicate key; the same table instance is changed and
        /// returned.
        /// </summary>
        public static Hashtable 維散列表(Hashtable htHashTable, string sKey, string sValue)
        { if (htHashTable != null && htHashTable.ContainsKey(sKey)) { htHashTable.Remove(sKey); }
            htHashTable.Add(sKey, sValue);
            return htHashTable;
        }
        /// <summary>
        /// A missing key leaves the table unchanged, and the same instance is returned.
        /// </summary>
        public static Hashtable 刪散列表行(Hashtable htHashTable, string sKey)
        {if (htHashTable != null && htHashTable.ContainsKey(sKey)) { htHashTable.Remove(sKey); }
            return htHashTable;
        }
        /// <summary>
        /// Directory.CreateDirectory also creates any missing parent folders; an existing folder is
        /// left as it is and still counts as success.
        /// </summary>
        public static void 檢增文件夾(string dirDirectory, bool bPopMessage)
        {NVar.FILE_WRITE = false;
            try
            { if (!Directory.Exists(dirDirectory)) { Directory.CreateDirectory(dirDirectory); }
                // NVar.FILE_WRITE is true only when the folder exists after the call.
                NVar.FILE_WRITE = true;
            }
            catch (Exception ex)
            { if (bPopMessage)
                { MessageBox.Show(ex.Message, "Check / Create directory", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                else
                { throw ex; }
            }
        }
        /// <summary>
        /// Moves a file and replaces any file at the target, creating the target folder if it is
        /// missing.
        /// </summary>
        public static void 檢移和取代文件(string pathFromFilePath, string pathToFilePath, bool bPopMessage)
        {NVar.FILE_WRITE = false;
            try
            {
                // Moving a file onto itself, paths compared in full and ignoring case, is treated
                // as done, so the source is not deleted by the replace step below.
                if (System.IO.File.Exists(pathFromFilePath) && string.Equals(Path.GetFullPath(pathFromFilePath), Path.GetFullPath(pathToFilePath), StringComparison.OrdinalIgnoreCase)) { NVar.FILE_WRITE = true; return; }
                // File.Move does not overwrite, so an existing target is deleted first; if the
                // folder part from NExtract.取文件夾路徑 is missing, it is created and there is nothing
                // to delete.
                if (System.IO.Directory.Exists(NExtract.取文件夾路徑(pathToFilePath)))
                { if (System.IO.File.Exists(pathToFilePath)) { System.IO.File.Delete(pathToFilePath); } }
                else { System.IO.Directory.CreateDirectory(NExtract.取文件夾路徑(pathToFilePath)); }
                System.IO.File.Move(pathFromFilePath, pathToFilePath);
                NVar.FILE_WRITE = true;
            }
            catch (Exception ex)
            {if (bPopMessage)
                {MessageBox.Show(ex.Message, "Check / Move file", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                else
                { throw ex; }
            }
        }
        public static void 檢抄和取代文件(string pathFromFilePath, string pathToFilePath, bool bPopMessage)
        {NVar.FILE_WRITE = false;
            try
            {  if (System.IO.File.Exists(pathFromFilePath) && string.Equals(Path.GetFullPath(pathFromFilePath), Path.GetFullPath(pathToFilePath), StringComparison.OrdinalIgnoreCase)) { NVar.FILE_WRITE = true; return; }
                // The target is deleted only when the source exists, so a missing source leaves
                // the old target in place and File.Copy then throws.
                if (System.IO.File.Exists(pathToFilePath) && System.IO.File.Exists(pathFromFilePath)) { System.IO.File.Delete(pathToFilePath); }
                // File.Copy without the overwrite flag fails if the target exists, which the
                // delete above covers, and it needs the folder created here.
                if (!System.IO.Directory.Exists(NExtract.取文件夾路徑(pathToFilePath))) { System.IO.Directory.CreateDirectory(NExtract.取文件夾路徑(pathToFilePath)); }
                System.IO.File.Copy(pathFromFilePath, pathToFilePath);
                NVar.FILE_WRITE = true;
            }
            catch (Exception ex)
            {if (bPopMessage)
                { MessageBox.Show(ex.Message, "Check / Copy file", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                else
                { throw ex; }
            }
        }
        /// <summary>
        /// SetAttributes replaces the whole attribute set, so hiding also clears flags such as
        /// ReadOnly and Archive, and unhiding sets Normal, which clears all of them; a missing file
        /// is skipped but still counts as success.
        /// </summary>
        public static void 隱藏文件(string pathFilePath, bool bHide, bool bPopMessage)
        {NVar.FILE_WRITE = false;
            try
            {if (File.Exists(pathFilePath))
                {  if (bHide)
                      { File.SetAttributes(pathFilePath, FileAttributes.Hidden); }
                   else
                      { File.SetAttributes(pathFilePath, FileAttributes.Normal); }
                }
                NVar.FILE_WRITE = true;
            }
            catch (Exception ex)
            {if (bPopMessage)
                { MessageBox.Show(ex.Message, "Hide / Show file", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
               else
                { throw ex; }
            }
        }
        /// <summary>
        /// An empty or whitespace-only folder name is reported only when bPopMessage is true, and
        /// NVar.FILE_WRITE stays false.
        /// </summary>
        public static void 設文件夾保安(string dirDirectory, bool bProtected, bool bInheritance = true, bool bPopMessage = true)
        {NVar.FILE_WRITE = false;
            if (!string.IsNullOrEmpty(dirDirectory.Trim()))
            {
                try
                {
                    // The path is trimmed before use, so surrounding spaces in dirDirectory do not
                    // matter.
                    DirectorySecurity asec = new DirectoryInfo(dirDirectory.Trim()).GetAccessControl();
                    DirectoryInfo folder = new DirectoryInfo(dirDirectory.Trim());
                    // The folder's current DirectorySecurity is applied, so only the protection flags
                    // change. bInheritance decides whether inherited rules are kept as explicit rules
                    // when protection is turned on.
                    asec.SetAccessRuleProtection(bProtected, bInheritance);
                    folder.SetAccessControl(asec);
                    NVar.FILE_WRITE = true;
                }
                catch (Exception ex)
                {if (bPopMessage)
                    {MessageBox.Show(ex.Message, "Set Directory Security", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                    else
                    { throw ex; }
                }
            }
            else
            { if (bPopMessage) { MessageBox.Show("Directory not provide.", "Set Directory Security", MessageBoxButtons.OK, MessageBoxIcon.Hand); } }
        }
        /// <summary>
        /// Accepts only a trimmed drive path whose first ":" is at index 1 and first "\" at index
        /// 2: "C:\Data" passes, while "C:/Data", "C:" and "\\server\share" fail; the first
        /// character is not checked.
        /// </summary>
        public static bool 檢文件夾格式正確(string dirDirectory)
        {if (dirDirectory.Trim().Length >= 3)
            { if (dirDirectory.Trim().IndexOf(":") == 1 && dirDirectory.Trim().IndexOf(@"\") == 2)
                { return true; }
                else { return false; }
            }
            else
            { return false; }
        }
        /// <summary>
        /// A valid drive path gets a trailing backslash if it lacks one, so "C:\Data" becomes
        /// "C:\Data\"; anything that fails 檢文件夾格式正確 becomes an empty string.
        /// </summary>
        public static string 檢改文件夾格式(string dirDirectory)
        {if (檢文件夾格式正確(dirDirectory))
            { if (dirDirectory.Trim().LastIndexOf(@"\") == dirDirectory.Trim().Length - 1)
                { return dirDirectory.Trim(); }
                else { return dirDirectory.Trim() + @"\"; }
            }
            else { return ""; }
        }
        /// <summary>
        /// Each of \ / : * ? &lt; &gt; " | becomes "_", so "a:b?.txt" becomes "a_b_.txt"; other
        /// characters, including spaces and dots, are kept.
        /// </summary>
        public static string 檢改檔名(string sFileName)
        { sFileName = Regex.Replace(sFileName, @"[\\/:*?<>]", "_", RegexOptions.IgnoreCase);
            sFileName = sFileName.Replace("\"", "_");
            sFileName = sFileName.Replace("|", "_");
            return sFileName;
        }
        public static bool 查是圖畫文件(string sFolderFileName)
        {if (!string.IsNullOrEmpty(sFolderFileName.Trim()))
            { NVar.ptSentence = sFolderFileName.Trim();
                // The trimmed name goes to NVerify.查句含字 through the shared NVar.ptSentence field,
                // not as an argument, so that field is set right before the call and is left
                // holding the name afterwards.
                if (NVerify.查句含字(new string[] { ".jpg", ".jpeg", ".bmp", ".gif", ".png", ".tif", ".tiff", ".ico" }))
                { return true; }
                else
                { return false; }
            }
            else
            { return false; }
        }

    }
}
