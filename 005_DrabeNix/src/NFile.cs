using System;
using System.Data;
using System.Text;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using System.IO;
using System.Net;
using System.Text.RegularExpressions;
using System.Collections;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.AccessControl;
using NVar = CalvaFen.NVar;
using NConvert = CalvaFen.NConvert;

namespace DrabeNix
{
    ///<summary>
    ///2009-11
    /// - Many changes.
    ///
    ///2009-10
    /// - NFile class has been created
    /// copy diretory
    /// move file
    /// copy file
    /// Hide/Show file
    /// Check file extention for what we can use
    ///</summary>
    public static class NFile
    {
        #region "  >>>> Add To <<<<  "
        ///<summary>
        ///This method will save a log to text file as it's calling.
        ///- Usually, it will be savec to a log file which is .txt.
        ///- The path must be full path.
        ///-- Example: saveLogToFile("e:\log.txt")
        ///- You can call this method as 'addLog'
        ///</summary>
        ///<param name="tLogContain">Thing that you wish to log</param>
        ///<param name="pathLogFile">The path that you want to log to</param>
        ///<param name="sIP">IP of user</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 加紀錄至文件檔(string tLogContain, string pathLogFile, string sIP = "", bool bPopMessage = false)
        {
            NVar.sPopTitle = "Save To Text File";
            StreamWriter streamWriter = null;

            try
            {
                streamWriter = System.IO.File.AppendText(pathLogFile);

                if (string.IsNullOrEmpty(sIP.Trim()))
                {
                    streamWriter.WriteLine(DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") + "|" + tLogContain);
                }
                else
                {
                    streamWriter.WriteLine(DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") + "|" + sIP + "|" + tLogContain);
                }

                streamWriter.WriteLine();
                streamWriter.Close();
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    if (NVar.IS_WINFORM) MessageBox.Show(ex.Message,NVar.sPopTitle); else NVar.ERROR_MESSAGE = NVar.sPopTitle + ": " + ex.Message;
                }
                else
                {
                    NVar.ERROR_MESSAGE = NVar.sPopTitle + ": " + ex.Message;
                }
            }
        }

        ///<summary>
        ///This method will save an examception log to text file as it's calling.
        ///</summary>
        ///<param name="sObjectName">Name of Form/Service that call this method</param>
        ///<param name="tMessage">Message which faulty</param>
        ///<param name="tQuery">Query of an execption message</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 加程式錯誤至文件檔(string sObjectName, string tMessage, string tQuery, bool bPopMessage = false)
        {
            NVar.sPopTitle = "Log Error To File";
            StreamWriter streamWriter = null;

            try
            {
                if (NVar.IS_WINFORM)
                {
                    檢增文件夾(NVar.DIRECTORY_APPLICATION_DATA + "Error");
                    streamWriter = System.IO.File.AppendText(NVar.DIRECTORY_APPLICATION_DATA + @"Error\ErrorLog" + DateTime.UtcNow.AddHours(8).ToString("yyyMM") + ".txt");
                }
                else //WEB PAGE
                {
                    if (NVar.IS_LOCAL_SERVER)
                    {
                        streamWriter = System.IO.File.AppendText(NVar.DIRECTORY_LOCAL_WEB + @"ErrorLog" + DateTime.UtcNow.AddHours(8).ToString("yyyMM") + ".txt");
                    }
                    else
                    {
                        streamWriter = System.IO.File.AppendText(NVar.DIRECTORY_REMOTE_WEB + @"ErrorLog" + DateTime.UtcNow.AddHours(8).ToString("yyyMM") + ".txt");
                    }
                }

                streamWriter.WriteLine(DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") + " | " + sObjectName + " | " + tMessage);
                streamWriter.WriteLine("   - " + tMessage + " | " + NVar.REQUEST_SCRIPT_NAME);
                streamWriter.WriteLine("   - " + tQuery);
                streamWriter.WriteLine();
                streamWriter.Close();
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    if (NVar.IS_WINFORM) MessageBox.Show(ex.Message,NVar.sPopTitle); else NVar.ERROR_MESSAGE = NVar.sPopTitle + ": " + ex.Message;
                }
                else
                {
                    NVar.ERROR_MESSAGE = NVar.sPopTitle + ": " + ex.Message;
                }
            }
            finally
            {
                if (streamWriter != null) streamWriter.Dispose();
            }
        }

        ///<summary>
        ///This method will save a byte array type to an Image file.
        ///</summary>
        ///<param name="pathJPEGFilePath">Path of Jpeg file</param>
        ///<param name="ImageInBytes">Image in byte that conveted from</param>
        ///<param name="bPopMessage">True then show 'Message Box' else throw an exception</param>
        public static void 存字節陣列至JPEG檔(string pathJPEGFilePath, byte[] ImageInBytes, bool bPopMessage = true)
        {
            NVar.ERROR_MESSAGE = "";

            if ((NExtract.取最後資料(pathJPEGFilePath, '.') == "jpg") | (NExtract.取最後資料(pathJPEGFilePath, '.') == "jpeg"))
            {
                if (ImageInBytes != null)
                {
                    try
                    {
                        NConvert.變字節陣列為圖像(ImageInBytes, true).Save(pathJPEGFilePath, ImageFormat.Jpeg);
                    }
                    catch (Exception ex)
                    {
                        if (bPopMessage)
                        {
                            if (NVar.IS_WINFORM)
                            {
                                MessageBox.Show(ex.Message, "Save Byte to JPEG File");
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
                    }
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
            }
            else
            {
                if (NVar.IS_WINFORM)
                {
                    MessageBox.Show("Incompatible file extention", "Save Byte to JPEG File");
                }
                else
                {
                    NVar.ERROR_MESSAGE = "Incompatible file extention";
                }
            }
        }

        ///<summary>
        ///This method will save a byte array type to a PNG file.
        ///</summary>
        ///<param name="pathPNGFilePath">Path name of Portable native graphics file</param>
        ///<param name="ImageInBytes">Image in byte that want to convert from</param>
        ///<param name="bPopMessage">True then show 'Message Box' else throw an exception</param>
        public static void 存字節陣列至PNG檔(string pathPNGFilePath, byte[] ImageInBytes, bool bPopMessage = true)
        {
            NVar.ERROR_MESSAGE = "";

            if (NExtract.取最後資料(pathPNGFilePath, '.') == "png")
            {
                if (ImageInBytes != null)
                {
                    try
                    {
                        NConvert.變字節陣列為位圖(ImageInBytes,true).Save(pathPNGFilePath, ImageFormat.Png);
                    }
                    catch (Exception ex)
                    {
                        if (bPopMessage)
                        {
                            if (NVar.IS_WINFORM)
                            {
                                MessageBox.Show(ex.Message, "Save Byte to PNG File");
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
                    }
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
            }
            else
            {
                if (NVar.IS_WINFORM)
                {
                    MessageBox.Show("Incompatible file extention", "Save Byte to PNG File");
                }
                else
                {
                    NVar.ERROR_MESSAGE = "Incompatible file extention";
                }
            }
        }

        ///<summary>
        ///This method will save a byte array type to a file in BMP format.
        ///</summary>
        ///<param name="pathBMPFilePath">File path of bitmap file</param>
        ///<param name="ImageInBytes">Image in byte that want to convert from</param>
        ///<param name="bPopMessage">True then show 'Message Box' else throw an exception</param>
        public static void 存字節陣列至BMP檔(string pathBMPFilePath, byte[] ImageInBytes, bool bPopMessage = true)
        {
            NVar.ERROR_MESSAGE = "";

            if (NExtract.取最後資料(pathBMPFilePath, '.') == "bmp")
            {
                if (ImageInBytes != null)
                {
                    try
                    {
                        NConvert.變字節陣列為位圖(ImageInBytes,true).Save(pathBMPFilePath, ImageFormat.Bmp);
                    }
                    catch (Exception ex)
                    {
                        if (bPopMessage)
                        {
                            if (NVar.IS_WINFORM)
                            {
                                MessageBox.Show(ex.Message, "Save Byte to BMP File");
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
                    }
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
            }
            else
            {
                if (NVar.IS_WINFORM)
                {
                    MessageBox.Show("Incompatible file extention", "Save Byte to BMP File");
                }
                else
                {
                    NVar.ERROR_MESSAGE = "Incompatible file extention";
                }
            }
        }

        ///<summary>
        ///This method will save a Hashtable to a Binary file.
        ///</summary>
        ///<param name="pathBinFilePath">Path of binary file</param>
        ///<param name="htHashTable">hashtable variable</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 存散列表至二元檔(string pathBinFilePath, Hashtable htHashTable, bool bPopMessage)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            FileStream fileStream;

            //Passing Hashtable details & retrieving them into the Binary File
            BinaryFormatter binaryFormatter = new BinaryFormatter();

            try
            {
                //Checking existence of File.Get File Stream or reference, here if file not exists Create File
                if (File.Exists(pathBinFilePath))
                {
                    File.Delete(pathBinFilePath);
                }
                fileStream = File.OpenWrite(pathBinFilePath);

                //Get the information as bytes
                fileStream.Seek(0, SeekOrigin.End); //Set position of file
                binaryFormatter.Serialize(fileStream, htHashTable);
                fileStream.Close();

                隱藏文件(pathBinFilePath, true,bPopMessage);
                NVar.SUCCESS = true;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Save to binary file", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will save a text to a binary file.
        ///</summary>
        ///<param name="tTextContain">A text contains to be saved in binary file</param>
        ///<param name="pathBinFilePath">Path of binary file</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 存字串至二元檔(string tTextContain, string pathBinFilePath, bool bPopMessage)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            FileStream fileStream;

            //Passing Hashtable details & retreiving them into the Binary File
            BinaryFormatter binaryFormatter = new BinaryFormatter();

            try
            {
                //Checking existence of File.Get File Stream or reference, here if file not exists Create File
                if (File.Exists(pathBinFilePath))
                {
                    File.Delete(pathBinFilePath);
                }
                fileStream = File.OpenWrite(pathBinFilePath);

                //Get the information as bytes
                fileStream.Seek(0, SeekOrigin.End); //Set position of file
                binaryFormatter.Serialize(fileStream, tTextContain);
                fileStream.Close();

                隱藏文件(pathBinFilePath, true,bPopMessage);
                NVar.SUCCESS = true;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Save to binary file", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will save a string to a text file.
        ///One modification 2010-08 > text file is going to saved in utf8
        ///</summary>
        ///<param name="tTextContain">A text contains to be saved in a text filr</param>
        ///<param name="pathTextFile">A path to save in a text file</param>
        public static void 存字串至文件檔(string tTextContain, string pathTextFile)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            StreamWriter sw = null;

            try
            {
                sw = System.IO.File.CreateText(pathTextFile);
                sw.Write(tTextContain);
                NVar.SUCCESS = true;
                sw.Close();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message + "\nFail to save file");
            }
        }

        ///<summary>
        ///This method will save a string to a text file.
        ///</summary>
        ///<param name="tTextContain">A text contains to be saved in a text filr</param>
        ///<param name="pathTextFile">A path to save in a text file</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 存字串至文件檔(string tTextContain, string pathTextFile, bool bPopMessage)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            StreamWriter sw = null;

            try
            {
                sw = System.IO.File.CreateText(pathTextFile);
                sw.Write(tTextContain);
                NVar.SUCCESS = true;
                sw.Close();
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message + "\nFail to save file");
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will create a remote/FTP directory.
        ///For Contribute FTP service is need to add 'Write' user's NTFS permission
        ///</summary>
        ///<param name="sFTPUserName">FTP User Name</param>
        ///<param name="sFTPPassword">FTP Passowrd</param>
        ///<param name="iurlRemoteDirectory">FTP address and folder name</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void FTP建文件夾(string sFTPUserName, string sFTPPassword, string iurlRemoteDirectory, bool bPopMessage = true)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            try
            {
                WebRequest request = WebRequest.Create(iurlRemoteDirectory);

                request.Method = "MKD";

                request.Credentials = new NetworkCredential(sFTPUserName, sFTPPassword);

                using (var resp = (FtpWebResponse)request.GetResponse())
                {
                    NVar.SUCCESS = true;
                    if (bPopMessage)
                    {
                        MessageBox.Show(resp.StatusCode.ToString(), "Create Remote Directory");
                    }
                    else
                    {
                        NVar.ERROR_MESSAGE = resp.StatusCode.ToString();
                    }
                }
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Create Remote Directory");
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will check remote/FTP directory already exists or not.
        ///For Contribute FTP service is need to add 'Write' user's NTFS permission
        ///</summary>
        ///<param name="sFTPUserName">FTP User Name</param>
        ///<param name="sFTPPassword">FTP Passowrd</param>
        ///<param name="iurlRemoteDirectory">FTP address and folder name</param>
        ///<returns></returns>
        public static bool FTP查文件夾存在(string sFTPUserName, string sFTPPassword, string iurlRemoteDirectory)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            try
            {
                WebRequest request = WebRequest.Create(iurlRemoteDirectory);

                request.Method = "LIST";

                request.Credentials = new NetworkCredential(sFTPUserName, sFTPPassword);

                using (var resp = (FtpWebResponse)request.GetResponse())
                {
                    return true;
                }
            }
            catch (Exception)
            {
                return false;
            }
        }

        ///<summary>
        ///This method will upload a file from a local drive to a FTP server
        ///</summary>
        ///<param name="sFTPUserName">FTP User Name</param>
        ///<param name="sFTPPassword">FTP Passowrd</param>
        ///<param name="dirLocalFolder">Local folder name</param>
        ///<param name="fileLocalFileName">Local file name</param>
        ///<param name="iurlRemoteFTP">FTP address and folder name</param>
        ///<param name="ifileRemoteFileName">Remote file name</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void FTP上載(string sFTPUserName, string sFTPPassword, string dirLocalFolder, string fileLocalFileName, string iurlRemoteFTP, string ifileRemoteFileName = "", bool bPopMessage = true)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            try
            {
                if (string.IsNullOrEmpty(ifileRemoteFileName))
                {
                    ifileRemoteFileName = fileLocalFileName;
                }

                Uri url = new Uri(iurlRemoteFTP + ifileRemoteFileName);

                //To confirm FTP scheme
                if (url.Scheme == Uri.UriSchemeFtp)
                {
                    FtpWebRequest request = (FtpWebRequest)WebRequest.Create(url);
                    request.Method = WebRequestMethods.Ftp.UploadFile;
                    request.Credentials = new NetworkCredential(sFTPUserName, sFTPPassword);

                    byte[] fileContent = System.IO.File.ReadAllBytes(dirLocalFolder + fileLocalFileName);

                    System.IO.Stream requestStream = request.GetRequestStream();

                    requestStream.Write(fileContent, 0, fileContent.Length);

                    requestStream.Close();
                    requestStream.Dispose();

                    //Getting the server reply
                    FtpWebResponse response = (FtpWebResponse)request.GetResponse();

                    NVar.SUCCESS = true;

                    if (bPopMessage)
                    {
                        MessageBox.Show(response.StatusDescription, "FTP File Upload");
                    }
                    else
                    {
                        NVar.ERROR_MESSAGE = response.StatusDescription;
                    }
                    response.Close();
                }
                else
                {
                    MessageBox.Show("Incorrect FTP address");
                }
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "FTP File Upload");
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will upload a file from a local drive to a FTP server
        ///</summary>
        ///<param name="sFTPUserName">FTP User Name</param>
        ///<param name="sFTPPassword">FTP Passowrd</param>
        ///<param name="pathLocalFileName">Local full file path name</param>
        ///<param name="ipathRemoteFileName">Remote full file path name</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void FTP上載(string sFTPUserName, string sFTPPassword, string pathLocalFileName, string ipathRemoteFileName, bool bPopMessage = true)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            try
            {
                Uri url = new Uri(ipathRemoteFileName);

                //To confirm FTP scheme
                if (url.Scheme == Uri.UriSchemeFtp)
                {
                    FtpWebRequest request = (FtpWebRequest)WebRequest.Create(url);
                    request.Method = WebRequestMethods.Ftp.UploadFile;
                    request.Credentials = new NetworkCredential(sFTPUserName, sFTPPassword);

                    byte[] fileContent = System.IO.File.ReadAllBytes(pathLocalFileName);

                    System.IO.Stream requestStream = request.GetRequestStream();

                    requestStream.Write(fileContent, 0, fileContent.Length);

                    requestStream.Close();
                    requestStream.Dispose();

                    //Getting the server reply
                    FtpWebResponse response = (FtpWebResponse)request.GetResponse();

                    NVar.SUCCESS = true;

                    if (bPopMessage)
                    {
                        MessageBox.Show(response.StatusDescription, "FTP File Upload");
                    }
                    response.Close();
                }
                else
                {
                    MessageBox.Show("Incorrect FTP address");
                }
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "FTP File Upload");
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will download a file from a FTP server
        ///</summary>
        ///<param name="sFTPUserName">FTP User Name</param>
        ///<param name="sFTPPassword">FTP Passowrd</param>
        ///<param name="ipathRemoteFileName">Path of remote/FTP file</param>
        ///<param name="pathLocalFileName">Path of local disk</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void FTP下載(string sFTPUserName, string sFTPPassword, string ipathRemoteFileName, string pathLocalFileName, bool bPopMessage = true)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            try
            {
                //Creating a URI
                Uri url = new Uri(ipathRemoteFileName);

                //To confirm FTP scheme
                if (url.Scheme == Uri.UriSchemeFtp)
                {
                    //Creating an FTP Request
                    FtpWebRequest request = (FtpWebRequest)WebRequest.Create(url);

                    //Passing the Method Type to FTP
                    request.Method = WebRequestMethods.Ftp.DownloadFile;

                    request.Credentials = new NetworkCredential(sFTPUserName, sFTPPassword);

                    //Establishint the connection and getting FtpWebResponse
                    FtpWebResponse response = (FtpWebResponse)request.GetResponse();

                    //Storing the response stream to read the contents
                    Stream responseStream = response.GetResponseStream();

                    //Creating a file to store the response; the response stream is copied to the file
                    try
                    {
                        using (FileStream fs = System.IO.File.Create(pathLocalFileName))
                        {
                            responseStream.CopyTo(fs);
                        }
                        NVar.SUCCESS = true;

                        if (bPopMessage)
                        {
                            MessageBox.Show(response.StatusDescription, "FTP File Download");
                        }
                    }
                    catch (Exception ex)
                    {
                        if (bPopMessage)
                        {
                            MessageBox.Show(ex.Message + "\nFail to save file");
                        }
                        else
                        {
                            NVar.ERROR_MESSAGE = ex.Message;
                        }
                    }
                    finally
                    {
                        response.Close();
                    }
                }
                else
                {
                    MessageBox.Show("Incorrect FTP address");
                }
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "FTP File Download");
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will download a file from a website.
        ///</summary>
        ///<param name="idirWebFolder">Folder path of website</param>
        ///<param name="ifileFileName">File name that want to download from wher</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        ///<returns></returns>
        public static string 下載資料(string idirWebFolder, string ifileFileName, bool bPopMessage)
        {
            WebClient wc = new WebClient();

            try
            {
                byte[] aWebpage = wc.DownloadData(idirWebFolder + ifileFileName);
                return Encoding.UTF8.GetString(aWebpage);
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Download Data");
                }
                else
                {
                    throw ex;
                }
                return "";
            }
        }

        ///<summary>
        ///This method will download a file from a website.
        ///</summary>
        ///<param name="iurlWebFileName">Path and file name that want to dowmload</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        ///<returns></returns>
        public static string 下載資料(string iurlWebFileName, bool bPopMessage)
        {
            WebClient wc = new WebClient();

            try
            {
                byte[] aWebpage = wc.DownloadData(iurlWebFileName);
                return Encoding.UTF8.GetString(aWebpage);
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Download Data");
                }
                else
                {
                    throw ex;
                }
                return "";
            }
        }

        ///<summary>
        ///This method will download a text file from internet.
        ///</summary>
        ///<param name="idirWebFolder">Path of folder from website</param>
        ///<param name="ifileFileName">File name that want to downloadd</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static string 下載文字(string idirWebFolder, string ifileFileName, bool bPopMessage)
        {
            WebClient wc = new WebClient();

            try
            {
                byte[] aWebpage = wc.DownloadData(idirWebFolder + ifileFileName);
                return Regex.Replace(Encoding.UTF8.GetString(aWebpage), "<[^>]*>", "");
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Download Text");
                }
                else
                {
                    throw ex;
                }
                return "";
            }
        }

        ///<summary>
        ///This method will download an image from internet by an image url defined by sImageUrl variable.
        ///</summary>
        ///<param name="iurlImage">An internet address of image that you want to downloadd</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static Image 下載圖像(string iurlImage, bool bPopMessage)
        {
            NVar.ERROR_MESSAGE = "";

            Image finalImage = null;

            try
            {
                var request = (HttpWebRequest)WebRequest.Create(iurlImage);

                request.AllowWriteStreamBuffering = true;

                var response = request.GetResponse();
                var stream = response.GetResponseStream();

                MemoryStream memoryStream = new MemoryStream();
                stream.CopyTo(memoryStream);
                finalImage = Image.FromStream(memoryStream);
                response.Close();
                return finalImage;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    if (NVar.IS_WINFORM)
                    {
                        MessageBox.Show(ex.Message, "Download Image");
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
        }

        ///<summary>
        ///This method will download an image from internet by an image url defined by sImageUrl variable.
        ///</summary>
        ///<param name="iurlImage">An internet address of image that you want to downloadd</param>
        ///<param name="iTimeOutSec">Time out durations in secons</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static Image 下載圖像限時(string iurlImage, int iTimeOutSec, bool bPopMessage)
        {
            NVar.ERROR_MESSAGE = "";

            Image finalImage = null;

            try
            {
                var request = (HttpWebRequest)WebRequest.Create(iurlImage);

                request.AllowWriteStreamBuffering = true;

                request.Timeout = iTimeOutSec * 1000;

                var response = request.GetResponse();
                var stream = response.GetResponseStream();

                MemoryStream memoryStream = new MemoryStream();
                stream.CopyTo(memoryStream);
                finalImage = Image.FromStream(memoryStream);
                response.Close();

                return finalImage;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    if (NVar.IS_WINFORM)
                    {
                        MessageBox.Show(ex.Message, "Download Image");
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
        }

        ///<summary>
        ///This method will download an image from internet by an image url defined by sImageUrl variable.
        ///</summary>
        ///<param name="iurlImage">An internet address of image that you want to downloadd</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static Bitmap 下載位圖(string iurlImage, bool bPopMessage)
        {
            NVar.ERROR_MESSAGE = "";

            try
            {
                WebClient webClient = new WebClient();
                byte[] imageBytes = webClient.DownloadData(iurlImage);
                MemoryStream imageStream = new MemoryStream(imageBytes);
                return new Bitmap(imageStream);
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    if (NVar.IS_WINFORM)
                    {
                        MessageBox.Show(ex.Message, "Download Bitmap");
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
        }

        ///<summary>
        ///This method will download an image from internet by an image url defined by sImageUrl variable.
        ///</summary>
        ///<param name="iurlImage">An internet address of image that you want to downloadd</param>
        ///<param name="iTimeOutSec">Time out durations in seconds</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static Bitmap 下載位圖限時(string iurlImage, int iTimeOutSec, bool bPopMessage)
        {
            NVar.ERROR_MESSAGE = "";

            Image finalImage = null;

            try
            {
                var request = (HttpWebRequest)WebRequest.Create(iurlImage);

                request.AllowWriteStreamBuffering = true;

                request.Timeout = iTimeOutSec * 1000;

                var response = request.GetResponse();
                var stream = response.GetResponseStream();

                finalImage = Image.FromStream(stream);
                Bitmap bitmap = new Bitmap(finalImage);
                response.Close();

                return bitmap;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    if (NVar.IS_WINFORM)
                    {
                        MessageBox.Show(ex.Message, "Download Image");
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
        }

        ///<summary>
        ///This method will download an image and resize its thumbnail by width and height variable from internet by an imageUrl defined by sImageUrl variable.
        ///</summary>
        ///<param name="iurlImage">Path and file name of image that you want to convert</param>
        ///<param name="iWidth">New image width</param>
        ///<param name="iHeight">New image height</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static Image 下載圖像_改尺寸(string iurlImage, int iWidth, int iHeight, bool bPopMessage)
        {
            NVar.ERROR_MESSAGE = "";

            Image gFinalImg = null;
            Image gDownloadedImg;

            try
            {
                gDownloadedImg = 下載圖像(iurlImage, bPopMessage);
                if ((iWidth > 0) && (iHeight > 0))
                {
                    // resize method: inputImage
                    gFinalImg = gDownloadedImg.GetThumbnailImage(iWidth, iHeight, null, new System.IntPtr());
                }
                else if ((iWidth == 0) && (iHeight == 0))
                {
                    return null;
                }
                else if (iWidth > 0)
                {
                    gFinalImg = gDownloadedImg.GetThumbnailImage(iWidth, Convert.ToInt32((double)iWidth / gDownloadedImg.Width * gDownloadedImg.Height), null, new System.IntPtr());

                }
                else
                {
                    gFinalImg = gDownloadedImg.GetThumbnailImage(Convert.ToInt32((double)iHeight / gDownloadedImg.Height * gDownloadedImg.Width), iHeight, null, new System.IntPtr());
                }
                return gFinalImg;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    if (NVar.IS_WINFORM)
                    {
                        MessageBox.Show(ex.Message, "Download & resize Image");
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
        }

        ///<summary>
        ///Open a text file and save to a string.
        ///When sending error variable bPopMessage equals false & sLine has been suspected null.
        ///sLine has suspected to null in case of file has been opened or someting go wrong,
        ///Be safe by placing 'If Len(txtPath >0' before calling
        ///</summary>
        ///<param name="pathFilePath">File path and file name to open</param>
        ///<param name="ePopMessage">Way of showing error message</param>
        ///<returns></returns>
        public static string 開文件檔至字串(string pathFilePath, NEnum.POP ePopMessage)
        {
            if (!string.IsNullOrEmpty(pathFilePath) && File.Exists(pathFilePath))
            {
                StreamReader streamReader = null;

                try
                {
                    streamReader = System.IO.File.OpenText(pathFilePath);
                    return streamReader.ReadToEnd();
                }
                catch (Exception ex)
                {
                    switch (ePopMessage)
                    {
                        case NEnum.POP.NONE:
                            NVar.ERROR_MESSAGE = "開文件檔至字串: " + ex.Message;
                            break;
                        case NEnum.POP.THROW_EX:
                            throw ex;
                        default://FILE CAN BE OTHERS
                            MessageBox.Show(ex.Message, "Reading file");
                            break;
                    }
                    return "";
                }
                finally
                {
                    if (streamReader != null) streamReader.Dispose();
                }
            }
            else
            {
                switch (ePopMessage)
                {
                    case NEnum.POP.NONE:
                        NVar.ERROR_MESSAGE = "開文件檔至字串: File not found.";
                        break;
                    case NEnum.POP.THROW_EX:
                        throw new NullReferenceException("File not found.");
                    case NEnum.POP.EXCL_EXIST:
                    default:
                        MessageBox.Show("File not found");
                        break;
                }
                return "";
            }
        }

        ///<summary>
        ///This method will open a binary file and convert it to a Hashtable.
        ///</summary>
        ///<param name="pathBinFilePath">Path and file name of binary file</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        ///<returns></returns>
        public static Hashtable 開二元檔至散列表(string pathBinFilePath, bool bPopMessage)
        {
            Hashtable htHashtable = new Hashtable();

            FileStream fileStream;
            BinaryFormatter binaryFormatter = new BinaryFormatter();
            binaryFormatter.Binder = new CalvaFen.NFile.HashtableBinder();

            try
            {
                if (File.Exists(pathBinFilePath))
                {
                    fileStream = File.OpenRead(pathBinFilePath);

                    htHashtable = (Hashtable)(binaryFormatter.Deserialize(fileStream));

                    fileStream.Close();
                    return htHashtable;
                }
                else
                {
                    return 創虛擬散列表();
                }
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Open Bin File", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    throw ex;
                }

                return htHashtable;
            }
        }

        ///<summary>
        ///This method will open the text file and convert it to struct,
        ///This type of file must be save as 'string1|string2'
        ///</summary>
        ///<param name="pathTextFilePath">Path of text file</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static Hashtable 開文件檔至散列表(string pathTextFilePath, bool bPopMessage)
        {
            if (File.Exists(pathTextFilePath))
            {
                NVar.SUCCESS = false;
                NVar.ERROR_MESSAGE = "";

                Hashtable htHashtable = new Hashtable();
                string sLine = null;
                string[] strArr = null;

                StreamReader streamReader = null;

                try
                {
                    streamReader = System.IO.File.OpenText(pathTextFilePath);

                    do
                    {
                        sLine = streamReader.ReadLine();
                        if (sLine != null)
                        {
                            strArr = sLine.Split('|');
                            if (strArr.GetUpperBound(0) == 1)
                            {
                                htHashtable.Add(strArr[0].Trim(), strArr[1].Trim());
                            }
                        }
                    }
                    while (sLine != null);

                    NVar.SUCCESS = true;

                    return htHashtable;
                }
                catch (Exception ex)
                {
                    if (bPopMessage)
                    {
                        MessageBox.Show(ex.Message, "Open Text File", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                    else
                    {
                        throw ex;
                    }
                    return 創虛擬散列表();
                }
                finally
                {
                    if (streamReader != null) streamReader.Close();
                }
            }
            else
            {
                if (bPopMessage)
                {
                    MessageBox.Show("File not found", "Open Text File", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    throw new FileNotFoundException("File not found");
                }
                return 創虛擬散列表();
            }
        }

        ///<summary>
        ///This method will open the XML file and convert it to a data set.
        ///</summary>
        ///<param name="pathXMLFile">XML file path</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static DataSet 開XML檔至數據集(string pathXMLFile, bool bPopMessage)
        {
            DataSet dsXMLContain = new DataSet();

            if (File.Exists(pathXMLFile))
            {
                try
                {
                    dsXMLContain.ReadXml(pathXMLFile);
                    return dsXMLContain;
                }
                catch (Exception ex)
                {
                    if (bPopMessage)
                    {
                        MessageBox.Show(ex.Message, "Read XML File", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                    else
                    {
                        throw ex;
                    }
                    return dsXMLContain;
                }
            }
            else
            {
                if (bPopMessage)
                {
                    MessageBox.Show(pathXMLFile + " is not found.");
                }
                else
                {
                    throw new FileNotFoundException("XML not found.");
                }
                return dsXMLContain;
            }
        }

        ///<summary>
        ///This method will open the XML file and convert it to a dataset.
        ///</summary>
        ///<param name="iurlXMLFile">XML path</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static DataSet 開互聯網XML檔至數據集(string iurlXMLFile, bool bPopMessage)
        {
            NVar.SUCCESS = false;
            NVar.ERROR_MESSAGE = "";

            DataSet dsXMLContain = new DataSet();
            try
            {
                dsXMLContain.ReadXml(iurlXMLFile);
                NVar.SUCCESS = true;

                return dsXMLContain;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    if (NVar.IS_WINFORM)
                    {
                        MessageBox.Show(ex.Message, "Read web XML File", MessageBoxButtons.OK, MessageBoxIcon.Error);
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

                return dsXMLContain;
            }
        }

        ///<summary>
        ///This method will modify a source bitmap file to a destination bitmap file by a specified width and height.
        ///</summary>
        ///<param name="gSourceImage">Source bitmap file that you want to convert</param>
        ///<param name="iWidth">Width</param>
        ///<param name="iHeight">height</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static Bitmap 改圖像_尺寸(Bitmap gSourceImage, int iWidth, int iHeight, bool bPopMessage = true)
        {
            NVar.ERROR_MESSAGE = "";

            try
            {
                // Set fixed height and width, the iWidth and iHeight is a int
                if (iWidth == 0 && iHeight == 0)
                {
                    return gSourceImage;
                }
                else if (iWidth > 0 && iHeight > 0)
                {
                    //Resize Constant Proportion
                }
                else
                {
                    if (iWidth > 0) // Iheight = 0
                    {
                        //Scan ratio
                        iHeight = Convert.ToInt32((double)iWidth / gSourceImage.Width * gSourceImage.Height);
                    }
                    else
                    {
                        //Scan ratio
                        iWidth = Convert.ToInt32((double)iHeight / gSourceImage.Height * gSourceImage.Width);
                    }
                }

                Bitmap destImage = new Bitmap(iWidth, iHeight);

                //Allowing different scaling of width and height, the image will get fit
                Graphics grp = Graphics.FromImage(destImage);
                grp.DrawImage(gSourceImage, 0, 0, destImage.Width + 1, destImage.Height + 1);

                return destImage;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    if (NVar.IS_WINFORM)
                    {
                        MessageBox.Show(ex.Message, "Resize Bitmap");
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
        }

        ///<summary>
        ///This method will modify a source bitmap file to a destination resized bitmap file.
        ///</summary>
        ///<param name="gSourceImage">Source bitmap file that you want to convert</param>
        ///<param name="pPercent">Output picture size</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static Bitmap 改圖像_尺寸(Bitmap gSourceImage, decimal pPercent, bool bPopMessage = true)
        {
            NVar.ERROR_MESSAGE = "";

            if (pPercent > 0)
            {
                int width = 0, height = 0;
                width = Convert.ToInt32(gSourceImage.Width * pPercent);
                height = Convert.ToInt32(gSourceImage.Height * pPercent);

                try
                {
                    Bitmap destImage = new Bitmap(width, height);
                    Graphics grp = Graphics.FromImage(destImage);
                    grp.DrawImage(gSourceImage, 0, 0, destImage.Width + 1, destImage.Height + 1);

                    return destImage;
                }
                catch (Exception ex)
                {
                    if (bPopMessage)
                    {
                        if (NVar.IS_WINFORM)
                        {
                            MessageBox.Show(ex.Message, "Resize Bitmap");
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
            }
            else
            {
                return null;
            }
        }

        ///<summary>
        ///This method will create a virtual Hashtable.
        ///</summary>
        public static Hashtable 創虛擬散列表()
        {
            Hashtable htVirtualHashtable = new Hashtable();

            htVirtualHashtable.Add("nblCopyright", "Northwind Labs. All rights reserved");
            htVirtualHashtable.Add("nblWebSite", "www.northwind-labs.example");

            return htVirtualHashtable;
        }

        ///<summary>
        ///This method will check a directory path does already exists,
        ///If directory has not been exist then create new directory.
        ///The directory must have the ending 'BackSlash' like 'C:\folder_name\'.
        ///</summary>
        ///<param name="dirDirectory">A folder that you wish to show/create</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 檢增文件夾(string dirDirectory, bool bPopMessage = true)
        {
            NVar.FILE_WRITE = false;

            try
            {
                if (!Directory.Exists(dirDirectory))
                {
                    System.IO.Directory.CreateDirectory(dirDirectory);
                }

                NVar.FILE_WRITE = true;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Check / Create directory", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will copy a directory path to another path.
        ///</summary>
        ///<param name="dirFromDirectory">A source folder that you wish to copy from</param>
        ///<param name="dirToDirectory">A target folder that you wish to copy to</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 抄和取代文件夾(string dirFromDirectory, string dirToDirectory, bool bPopMessage = true)
        {
            NVar.FILE_WRITE = false;

            try
            {
                Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(dirFromDirectory, dirToDirectory, true);
                NVar.FILE_WRITE = true;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Copy directory", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will move a file path to another path by check a target directory does already exists,
        ///If directory has not been exist then create new target directory.
        ///The directory must have the ending 'BackSlash' like 'C:\folder_name\'.
        ///</summary>
        ///<param name="pathFromFilePath">A source file that you wish to move from</param>
        ///<param name="pathToFilePath">A target file that you wish to move to</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 檢移和取代文件(string pathFromFilePath, string pathToFilePath, bool bPopMessage = true)
        {
            NVar.FILE_WRITE = false;

            try
            {
                if (System.IO.File.Exists(pathFromFilePath) && string.Equals(Path.GetFullPath(pathFromFilePath), Path.GetFullPath(pathToFilePath), StringComparison.OrdinalIgnoreCase))
                {
                    NVar.FILE_WRITE = true;
                    return;
                }
                if (Directory.Exists(NExtract.取文件夾路徑(pathToFilePath)))
                {
                    if (System.IO.File.Exists(pathToFilePath))
                    {
                        System.IO.File.Delete(pathToFilePath);
                    }
                }
                else
                {
                    System.IO.Directory.CreateDirectory(NExtract.取文件夾路徑(pathToFilePath));
                }

                System.IO.File.Move(pathFromFilePath, pathToFilePath);
                NVar.FILE_WRITE = true;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Check / Move file", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will copy a file path to another path by check a target directory does already exists,
        ///If directory has not been exist then create new target directory.
        ///The directory must have the ending 'BackSlash' like 'C:\folder_name\'.
        ///</summary>
        ///<param name="pathFromFilePath">A source file that you wish to copy from</param>
        ///<param name="pathToFilePath">A target file that you wish to copy to</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 檢抄和取代文件(string pathFromFilePath, string pathToFilePath, bool bPopMessage = true)
        {
            NVar.FILE_WRITE = false;

            try
            {
                if (!Directory.Exists(NExtract.取文件夾路徑(pathToFilePath)))
                {
                    System.IO.Directory.CreateDirectory(NExtract.取文件夾路徑(pathToFilePath));
                }

                System.IO.File.Copy(pathFromFilePath, pathToFilePath, true);
                NVar.FILE_WRITE = true;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Check / Copy file", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will Hide/Show a file path.
        ///bHide = True for Hide and vice versa.
        ///</summary>
        ///<param name="pathFilePath">A file that you wish to Hide/Show</param>
        ///<param name="bHide">Hide/Show</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 隱藏文件(string pathFilePath, bool bHide, bool bPopMessage = true)
        {
            NVar.FILE_WRITE = false;

            try
            {
                if (System.IO.File.Exists(pathFilePath))
                {
                    if (bHide)
                    {
                        System.IO.File.SetAttributes(pathFilePath, FileAttributes.Hidden);
                    }
                    else
                    {
                        System.IO.File.SetAttributes(pathFilePath, FileAttributes.Normal);
                    }
                }

                NVar.FILE_WRITE = true;
            }
            catch (Exception ex)
            {
                if (bPopMessage)
                {
                    MessageBox.Show(ex.Message, "Hide / Show file", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else
                {
                    throw ex;
                }
            }
        }

        ///<summary>
        ///This method will protect/unprotect a folder path.
        ///bProtected = True for Protection and vice versa
        ///Call from the copy component file host must have security to set a directory
        ///Host must not have a 'Deny Protect permission' in a group policy.
        /// - Windows 7
        ///  - Set 'Deny' void file - Properties / Texualization / Advanced / Edit / Select a user > should set pass to 'event viewer'
        /// - Windows 2000 server & Windows 2002/2003 Server
        ///  - Computer Configuration > User Configuration > Administrative Templates > Windows Components > Windows Explorer > Prevent access to drives from My Computer = Enabled
        ///</summary>
        ///<param name="dirDirectory">Directory that you wish to Protect/Unprotected</param>
        ///<param name="bProtected">Protect/Unproteded</param>
        ///<param name="bInheritance">True/False</param>
        ///<param name="bPopMessage">Is Pop a Message?</param>
        public static void 設文件夾保安(string dirDirectory, bool bProtected, bool bInheritance = true, bool bPopMessage = true)
        {
            NVar.FILE_WRITE = false;

            if (!string.IsNullOrEmpty(dirDirectory.Trim()))
            {
                try
                {
                    DirectoryInfo diInfo = new DirectoryInfo(dirDirectory.Trim());
                    DirectorySecurity dsSecurity = diInfo.GetAccessControl();

                    dsSecurity.SetAccessRuleProtection(bProtected, bInheritance);
                    diInfo.SetAccessControl(dsSecurity);

                    NVar.FILE_WRITE = true;
                }
                catch (Exception ex)
                {
                    if (bPopMessage)
                    {
                        MessageBox.Show(ex.Message, "Set Directory Security", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                    else
                    {
                        throw ex;
                    }
                }
            }
            else
            {
                if (bPopMessage)
                {
                    MessageBox.Show("Directory not provide.", "Set Directory Security", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        ///<summary>
        ///This method will check a folder format as 'C:\folderName' or not.
        ///</summary>
        ///<param name="dirDirectory">A folder path that you wish to be checked</param>
        public static bool 檢文件夾格式正確(string dirDirectory)
        {
            if (dirDirectory.Trim().Length >= 3)
            {
                if (dirDirectory.Trim().IndexOf(':') == 1 && dirDirectory.Trim().IndexOf(@"\") == 2)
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

        ///<summary>
        ///This method will add ending 'BackSlash' to a diretory.
        ///</summary>
        ///<param name="dirDirectory">A folder path that you wish to change its format</param>
        ///<returns></returns>
        public static string 檢改文件夾格式(string dirDirectory)
        {
            if (檢文件夾格式正確(dirDirectory))
            {
                if (dirDirectory.Trim().LastIndexOf(@"\") == dirDirectory.Trim().Length - 1)
                {
                    return dirDirectory.Trim();
                }
                else
                {
                    return dirDirectory.Trim() + @"\";
                }
            }
            else
            {
                return "";
            }
        }

        ///<summary>
        ///This method will replace some characters by '_' (Sinc you cannot create a folder/file with symbolic character),
        ///Replacing * / \ ? : | " < > by '_'.
        ///</summary>
        ///<param name="sFileName">A string of character for replacing</param>
        ///<returns></returns>
        public static string 檢改檔名(string sFileName)
        {
            sFileName = Regex.Replace(sFileName, @"[\\/:*?<>]", "_", RegexOptions.IgnoreCase);
            sFileName = sFileName.Replace("\"", "_");
            sFileName = sFileName.Replace("|", "_");

            return sFileName;
        }

        ///<summary>
        ///This method will check does a string contains an extention of image?
        ///Extentions are 'jpg,gif,jpeg,bmp,jpg,png,tif,tiff,ico' etc.
        ///</summary>
        ///<param name="sFolderFileName">A String of image name</param>
        ///<returns></returns>
        public static bool 查是圖畫文件(string sFolderFileName)
        {
            if (!string.IsNullOrEmpty(sFolderFileName.Trim()))
            {
                NVar.ptSentence = sFolderFileName.Trim();
                if (NVerify.查句含字(".jpg", ".jpeg", ".bmp", ".gif", ".png", ".tif", ".tiff", ".ico"))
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
        #endregion
    }
}
