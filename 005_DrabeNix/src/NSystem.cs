/*
 * Reports on the operating system, the current Windows account and the hardware, using
 * Environment.OSVersion, Windows principals and WMI queries through System.Management. 查作業系統大或等於
 * is the shared version gate: 取作業系統名稱, 取UUID and 取處理器證 query WMI only when it accepts Windows Me
 * or later, and otherwise fall back to a version table or an empty string. 查是家庭版 and 查是入門版 search
 * the name from 取作業系統名稱, so each of their calls runs a WMI query. 讀系統資料 gathers environment values
 * and the first instance of several WMI classes into one Hashtable of prefixed keys, with a
 * separate path for Unix. Depending on the method, failures go to a message box, go to
 * NVar.ERROR_MESSAGE, or are not caught.
 */
using System;
using System.Management;
using System.Text;       //encoding
using System.Text.RegularExpressions;  //Regex
using System.Windows.Forms;   //MessageBox
using System.Security.Principal;
using System.Collections;
using NVar = CalvaFen.NVar;

namespace DrabeNix
{
      public static class NSystem
      {
            /// <summary>
            /// Returns the OS name. On Windows Me and later it is the Caption property of
            /// Win32_OperatingSystem; otherwise it is chosen from the version numbers. An empty
            /// string comes back when WMI returns no instances.
            /// </summary>
            public static String 取作業系統名稱()
            {
                  string sOS = "";
                  try
                  {
                        #region Using WMI OS CLASS To Gather Information
                        // The gate is false on platforms other than Win32Windows and Win32NT and
                        // on NT 4.0, so those take the version table below.
                        if (DrabeNix.NSystem.查作業系統大或等於(NEnum.OS.WINME)) //Unavailable  On WIN MINI AND WIN 95/98
                        {
                              ManagementObjectSearcher searcher = new ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem");
                              // Each instance overwrites sOS, so with several instances the last
                              // Caption is kept.
                              foreach (ManagementObject queryObj in searcher.Get())
                              {
                                    sOS = Convert.ToString(queryObj["Caption"]);
                              }
                        }
                        else // Just Identify OS By Value
                        {
                              // Major.Minor picks the name, for example 5.1 gives Windows XP and
                              // 6.1 gives Windows 7. Any pair missing from the table returns the
                              // platform enum name, such as "Win32NT".
                              switch (Environment.OSVersion.Version.Major)
                              {
                                    // Within major 4, minor 90 and above is Me, minor 1 to 89 is
                                    // 98, and minor 0 is NT 4.0 or 95 depending on the platform.
                                    // Build 2222 marks 98 Second Edition, so 4.10.2222 gives that
                                    // name while any other 4.10 build gives plain Windows 98.
                                    case 4:
                                          if (Environment.OSVersion.Version.Minor >= 90)
                                          {
                                                sOS = "Microsoft Windows Me";
                                          }
                                          else
                                          {
                                                if (Environment.OSVersion.Version.Minor > 0)
                                                {
                                                      if (Environment.OSVersion.Version.Build == 2222)
                                                      {
                                                            sOS = "Microsoft Windows 98 Second Edition";
                                                      }
                                                      else
                                                      {
                                                            sOS = "Microsoft Windows 98";
                                                      }
                                                }
                                                else
                                                    if (Environment.OSVersion.Version.Minor == 0)
                                                    {
                                                          // NT 4.0 and 95 share the 4.0 version number, so
                                                          // only the platform tells them apart.
                                                          if (Environment.OSVersion.Platform == PlatformID.Win32NT)
                                                          {
                                                                sOS = "Microsoft Windows NT4.0";
                                                          }
                                                          else
                                                          {
                                                                sOS = "Microsoft Windows 95";
                                                          }
                                                    }
                                                    else
                                                    {
                                                          sOS = Convert.ToString(Environment.OSVersion.Platform);
                                                    }
                                          }
                                          break;
                                    case 5:
                                          switch (Environment.OSVersion.Version.Minor)
                                          {
                                                case 0:
                                                      sOS = "Microsoft Windows 2000";
                                                      break;
                                                case 1:
                                                      sOS = "Microsoft Windows XP";
                                                      break;
                                                case 2:
                                                      sOS = "Microsoft Windows Server 2003";
                                                      break;
                                                default:
                                                      sOS = Convert.ToString(Environment.OSVersion.Platform);
                                                      break;
                                          }
                                          break;
                                    // Names that cover a client and a server release share one
                                    // string because both report the same Major.Minor.
                                    case 6:
                                          switch (Environment.OSVersion.Version.Minor)
                                          {
                                                case 0:
                                                      sOS = "Microsoft Windows Vista / Server 2008";
                                                      break;
                                                case 1:
                                                      sOS = "Microsoft Windows 7";
                                                      break;
                                                case 2:
                                                      sOS = "Microsoft Windows 8 / Server 2012";
                                                      break;
                                                case 3:
                                                      sOS = "Microsoft Windows 8.1 / Server 2012 R2";
                                                      break;
                                                default:
                                                      sOS = Convert.ToString(Environment.OSVersion.Platform);
                                                      break;
                                          }
                                          break;
                                    default:
                                          sOS = Convert.ToString(Environment.OSVersion.Platform);
                                          break;
                              }
                        }
                        #endregion
                        return sOS;
                  }
                  catch (Exception ex)
                  {
                        // The error is shown in a message box without checking NVar.IS_WINFORM.
                        // Whatever name was found before the failure, possibly "", is returned.
                        MessageBox.Show(ex.Message);
                        return sOS;
                  }
            } //取作業系統名稱

            /// <summary>
            /// Joins Major, Minor, Build and Revision with dots, giving for example "10.0.19045.0".
            /// No WMI call or version gate is involved.
            /// </summary>
            public static string 取作業系統版本()
            {
                  string sOSV;
                  sOSV = Convert.ToString(Environment.OSVersion.Version.Major);
                  sOSV = sOSV + "." + Convert.ToString(Environment.OSVersion.Version.Minor);
                  sOSV = sOSV + "." + Convert.ToString(Environment.OSVersion.Version.Build);
                  sOSV = sOSV + "." + Convert.ToString(Environment.OSVersion.Version.Revision);

                  return sOSV;
            } //取作業系統版本

            /// <summary>
            /// Returns the UUID property of Win32_ComputerSystemProduct. It returns "" when the
            /// version gate fails, when WMI returns nothing, or when the query throws. bPopMessage,
            /// not NVar.IS_WINFORM, decides whether an error is shown or stored.
            /// </summary>
            public static string 取UUID(Boolean bPopMessage = false)
            {
                  string uuid = "";


                  if (DrabeNix.NSystem.查作業系統大或等於(NEnum.OS.WINME)) //Unavailable  On WIN MINI AND WIN 95/98
                  {
                        try
                        {
                              #region Using WMI Processor CLASS To Gather Information

                              ManagementObjectSearcher searcher = new ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystemProduct");
                              foreach (ManagementObject queryObj in searcher.Get())
                              {
                                    // Null UUID values are skipped; with several instances the
                                    // last non-null one wins.
                                    if (queryObj["UUID"] != null)
                                    {
                                          uuid = Convert.ToString(queryObj["UUID"]);
                                    }
                              }
                              #endregion
                              return uuid;
                        }
                        catch (Exception ex)
                        {
                              // NVar.ERROR_MESSAGE is only written on failure and is not cleared
                              // on success, so an older message can still be there after a
                              // successful call.
                              if (bPopMessage == true) MessageBox.Show(ex.Message, "Get UUID", MessageBoxButtons.OK, MessageBoxIcon.Error);
                              else NVar.ERROR_MESSAGE = "Get UUID - " + ex.Message;
                              return uuid;

                        }

                  }
                  else
                  {
                        return uuid;
                  }
            } //取UUID


            /// <summary>
            /// Same pattern as 取UUID, reading ProcessorID from Win32_Processor. With several
            /// processor instances only the last non-null ID is returned, not a list.
            /// </summary>
            public static string 取處理器證(Boolean bPopMessage = false)
            {
                  string cpuID = "";
                  if (DrabeNix.NSystem.查作業系統大或等於(NEnum.OS.WINME)) //Unavailable  On WIN MINI AND WIN 95/98
                  {
                        try
                        {
                              #region Using WMI Processor CLASS To Gather Information

                              ManagementObjectSearcher searcher = new ManagementObjectSearcher("SELECT * FROM Win32_Processor");
                              foreach (ManagementObject queryObj in searcher.Get())
                              {
                                    if (queryObj["ProcessorID"] != null)
                                    {
                                          cpuID = Convert.ToString(queryObj["ProcessorID"]);
                                    }

                              }
                              #endregion

                              return cpuID;
                        }
                        catch (Exception ex)
                        {
                              if (bPopMessage == true) MessageBox.Show(ex.Message, "Get ProcessorID", MessageBoxButtons.OK, MessageBoxIcon.Error);
                              else NVar.ERROR_MESSAGE = "Get ProcessorID - " + ex.Message;
                              return cpuID;
                        }

                  }
                  else
                  {
                        return cpuID;
                  }
            } //取處理器證

            /// <summary>
            /// Returns true only when an NT-family account holds the Administrator role. Every
            /// non-NT platform also gets true, with no check made.
            /// </summary>
            public static Boolean 查是作業系統行政官()
            {
                  if (Environment.OSVersion.Platform == PlatformID.Win32NT)
                  {
                        // The principal policy governs how Thread.CurrentPrincipal is built for
                        // the whole AppDomain, not just for this check, and it is set again on
                        // each call.
                        AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal);
                        WindowsIdentity id = WindowsIdentity.GetCurrent();
                        System.Security.Principal.WindowsPrincipal principal = new System.Security.Principal.WindowsPrincipal(id);
                        // The role test uses the identity and token the process currently runs
                        // with.
                        if (principal.IsInRole(WindowsBuiltInRole.Administrator))
                        {
                              return true;
                        }
                        else
                        {
                              // From Vista on, a user outside the Administrator role is not
                              // admin, whether or not they are in Replicator, PowerUser or Guest.
                              // A role lookup failure also counts as not admin. Before Vista,
                              // failing the Administrator test means false.
                              if (DrabeNix.NSystem.查作業系統大或等於(NEnum.OS.VISTA)) //else if Vista/ Server 2008 and up
                              {
                                    try
                                    {
                                          if ((!principal.IsInRole(WindowsBuiltInRole.Replicator)) &&
                                                (!principal.IsInRole(WindowsBuiltInRole.PowerUser)) &&
                                                (!principal.IsInRole(WindowsBuiltInRole.Guest)))
                                          {
                                                return false;
                                          }
                                          else
                                          {
                                                return false;
                                          }
                                    }
                                    catch
                                    {
                                          return false;
                                    }
                              }
                              else
                              {
                                    return false;
                              }
                        }
                  }
                  else
                  {
                        return true;
                  }
            } //查是作業系統行政官

            /// <summary>
            /// Returns true only on NT-family platforms when the current Windows identity is in the
            /// Guest role. Every other platform gives false, the opposite default from 查是作業系統行政官.
            /// </summary>
            public static Boolean 查是作業系統客人()
            {
                  if (Environment.OSVersion.Platform == PlatformID.Win32NT)
                  {
                        // Same AppDomain-wide principal policy setting as in 查是作業系統行政官.
                        AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal);
                        WindowsIdentity id = WindowsIdentity.GetCurrent();
                        System.Security.Principal.WindowsPrincipal principal = new System.Security.Principal.WindowsPrincipal(id);
                        if (principal.IsInRole(WindowsBuiltInRole.Guest))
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
            } //查是作業系統客人

            /// <summary>
            /// Checks the name from 取作業系統名稱 for "Home" through NVerify.查句子含字. None of the
            /// version-table names include "Home" or "Starter", so only a WMI Caption can carry
            /// either word. A WMI failure inside the name lookup shows a message box during this
            /// check.
            /// </summary>
            public static Boolean 查是家庭版()
            {
                  if (DrabeNix.NVerify.查句子含字(DrabeNix.NSystem.取作業系統名稱(), "Home"))
                  {
                        return true;
                  }
                  else
                  {
                        return false;
                  }
            } //查是家庭版

            /// <summary>
            /// Same as 查是家庭版 with "Starter". Each call repeats the WMI query rather than reusing an
            /// earlier name.
            /// </summary>
            public static Boolean 查是入門版()
            {
                  if (DrabeNix.NVerify.查句子含字(DrabeNix.NSystem.取作業系統名稱(), "Starter"))
                  {
                        return true;
                  }
                  else
                  {
                        return false;
                  }
            } //查是入門版

            /// <summary>
            /// Answers whether the running OS is at least eOS from the platform and Major.Minor
            /// alone. For example, on 6.1 WIN7 gives true and WIN8 false. Client and server
            /// releases that share a version are treated alike.
            /// </summary>
            public static Boolean 查作業系統大或等於(NEnum.OS eOS)
            {
                  // Only Win32Windows and Win32NT with major 4 or above pass, so Unix and every
                  // other platform get false for every eOS.
                  if (((Environment.OSVersion.Platform == PlatformID.Win32Windows) ||
                     (Environment.OSVersion.Platform == PlatformID.Win32NT)) &&
                     (Environment.OSVersion.Version.Major >= 4))
                  {
                        switch (eOS)
                        {
                              // Inside the gate the major version is already at least 4, so WIN95
                              // is always true here, for 9x and NT alike.
                              case NEnum.OS.WIN95:
                                    if (Environment.OSVersion.Version.Major >= 4)
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              // NT4 also requires the NT platform, so 95, 98 and Me fail it.
                              case NEnum.OS.NT4:
                                    if ((Environment.OSVersion.Version.Major >= 4) && (Environment.OSVersion.Platform == PlatformID.Win32NT))
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              case NEnum.OS.WIN98:
                                    if ((Environment.OSVersion.Version.Major == 4 && Environment.OSVersion.Version.Minor >= 10) ||
                                         (Environment.OSVersion.Version.Major >= 5))
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              // Me starts at 4.90, so NT 4.0 fails this test even though it is NT,
                              // and the WMI-based methods above skip it.
                              case NEnum.OS.WINME:
                                    if ((Environment.OSVersion.Version.Major == 4 && Environment.OSVersion.Version.Minor >= 90) ||
                                         (Environment.OSVersion.Version.Major >= 5))
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              case NEnum.OS.WIN2K:
                                    if (Environment.OSVersion.Version.Major >= 5)
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              // Major 6 or more satisfies any 5.x threshold, so 6.0 passes both
                              // WINXP and SVR03.
                              case NEnum.OS.WINXP:
                                    if ((Environment.OSVersion.Version.Major == 5 && Environment.OSVersion.Version.Minor >= 1) ||
                                         (Environment.OSVersion.Version.Major >= 6))
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              case NEnum.OS.SVR03:
                                    if ((Environment.OSVersion.Version.Major == 5 && Environment.OSVersion.Version.Minor >= 2) ||
                                         (Environment.OSVersion.Version.Major >= 6))
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              case NEnum.OS.VISTA:
                              case NEnum.OS.SVR08:
                                    if (Environment.OSVersion.Version.Major >= 6)
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              case NEnum.OS.SVR08R2:
                              case NEnum.OS.WIN7:
                                    // The Major >= 7 half lets any later major, such as 10, pass
                                    // this and the following 6.x checks.
                                    if ((Environment.OSVersion.Version.Major == 6 && Environment.OSVersion.Version.Minor >= 1) ||
                                         (Environment.OSVersion.Version.Major >= 7))
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              case NEnum.OS.WIN8:
                              case NEnum.OS.SVR12:
                                    if ((Environment.OSVersion.Version.Major == 6 && Environment.OSVersion.Version.Minor >= 2) ||
                                         (Environment.OSVersion.Version.Major >= 7))
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              case NEnum.OS.WIN8_1:
                              case NEnum.OS.SVR12R2:
                                    if ((Environment.OSVersion.Version.Major == 6 && Environment.OSVersion.Version.Minor >= 3) ||
                                         (Environment.OSVersion.Version.Major >= 7))
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              // Only major 10 or above passes; 6.3 fails this even though it
                              // passes WIN8_1.
                              case NEnum.OS.WIN10:
                              case NEnum.OS.SVR16:
                                    if (Environment.OSVersion.Version.Major >= 10)
                                    {
                                          return true;
                                    }
                                    else
                                    {
                                          return false;
                                    }
                              // Any enum value without a case returns false rather than throwing.
                              default:
                                    return false;
                        }
                  }
                  else
                  {
                        return false;
                  }
            } //查作業系統大或等於


            /// <summary>
            /// Collects environment values and WMI properties into a Hashtable keyed
            /// "Prefix_Property", such as "Bios_SerialNumber" or "CPU_ProcessorID", and ends by
            /// adding "SystemRead" = "True". Exceptions from the WMI queries themselves are not
            /// caught here, so in that case the caller gets no table.
            /// </summary>
            public static Hashtable 讀系統資料()
            {
                  // j serves twice: as the table index on the Unix path, and as the count of fixed
                  // drives on the WMI path. On the WMI path it is still 0, because the Unix branch
                  // returns.
                  int j = 0;
                  Hashtable hashSystem = new Hashtable();
                  // The searchers run their queries only when Get() is called further down, so on
                  // the Unix path they are built but never queried.
                  ManagementObjectSearcher objBios = new ManagementObjectSearcher("SELECT * FROM Win32_Bios");
                  ManagementObjectSearcher objOS = new ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem");
                  ManagementObjectSearcher objCS = new ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem");
                  ManagementObjectSearcher objCSP = new ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystemProduct");
                  ManagementObjectSearcher objCPU = new ManagementObjectSearcher("SELECT * FROM Win32_Processor");
                  ManagementObjectSearcher objMoBo = new ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard");
                  ManagementObjectSearcher objDrive = new ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive");
                  // Each array lists the WMI properties read for one class. The stored key is the
                  // class prefix plus the property name, so renaming an entry renames the key that
                  // callers look up.
                  string[] strBios = { "Manufacturer", "Version", "SerialNumber", "SMBIOSBIOSVersion" };
                  string[] strOS = { "Caption", "Version", "SerialNumber", "Organization", "Description", "RegisteredUser", "InstallDate", "CountryCode", "CurrentTimeZone" };
                  string[] strCS = { "Name", "PrimaryOwnerName", "UserName", "Domain", "Workgroup" };
                  string[] strCSP = { "Name", "UUID", "Version", "Description" };
                  string[] strCPU = { "Name", "Manufacturer", "ProcessorID" };
                  string[] strMoBo = { "Manufacturer", "Product", "SerialNumber" };
                  string[] strDrive = { "Model", "MediaType", "SerialNumber" };
                  string strDrive_Model = "";
                  string strDrive_MediaType = "";
                  string strDrive_SerialNumber = "";

                  //環境：
                  hashSystem.Clear();
                  // These seven Env_ keys are filled on every platform before any WMI work.
                  hashSystem.Add("Env_OSVersionString", Environment.OSVersion.VersionString.ToString());
                  hashSystem.Add("Env_OSServicePack", Environment.OSVersion.ServicePack.ToString());
                  hashSystem.Add("Env_OSVersion", Environment.OSVersion.Version.ToString());
                  hashSystem.Add("Env_NETSVersion", Environment.Version.ToString());
                  hashSystem.Add("Env_MachineName", Environment.MachineName.ToString());
                  hashSystem.Add("Env_UserDomainName", Environment.UserDomainName.ToString());
                  hashSystem.Add("Env_UserName", Environment.UserName.ToString());

                  // Without WMI (Mono on Linux) every listed key is "", and the machine id stands for
                  // the product UUID.
                  if (Environment.OSVersion.Platform == PlatformID.Unix)
                  {
                        // Pairs each property array with its prefix by position, so both arrays
                        // must stay in the same order. This gives the Unix path the same keys as a
                        // WMI run that finds an instance of every class.
                        string[][] strAll = { strBios, strOS, strCS, strCSP, strCPU, strMoBo, strDrive };
                        string[] strPrefix = { "Bios_", "OS_", "CS_", "CSP_", "CPU_", "MoBo_", "Drive_" };
                        for (j = 0; j < strAll.Length; j++)
                        {
                              foreach (string item in strAll[j]) hashSystem.Add(strPrefix[j] + item, "");
                        }
                        // /etc/machine-id is read when present and trimmed of surrounding
                        // whitespace; without it CSP_UUID stays "".
                        if (System.IO.File.Exists("/etc/machine-id")) hashSystem["CSP_UUID"] = System.IO.File.ReadAllText("/etc/machine-id").Trim();
                        hashSystem.Add("SystemRead", "True");
                        return hashSystem;
                  }

                  //Bios：
                  foreach (ManagementObject objbios in objBios.Get())
                  {
                        // If a class returns no instances, this loop body never runs and none of
                        // its keys are added, so callers on Windows cannot assume every key
                        // exists.
                        foreach (string item in strBios)
                        {
                              try
                              {
                                    // A missing or null property makes the indexer or ToString
                                    // throw, and the catch stores "" so the key is still added.
                                    hashSystem.Add("Bios_" + item, objbios[item].ToString());
                              }
                              catch (Exception)
                              {
                                    hashSystem.Add("Bios_" + item, "");
                              }
                        }
                        // Only the first instance of each class is used, which also keeps
                        // Hashtable.Add from throwing on a repeated key.
                        break;
                  }
                  //OS：
                  foreach (ManagementObject osbios in objOS.Get())
                  {
                        foreach (string item in strOS)
                        {
                              try
                              {
                                    hashSystem.Add("OS_" + item, osbios[item].ToString());
                              }
                              catch
                              {
                                    hashSystem.Add("OS_" + item, "");
                              }
                        }

                        break;
                  }
                  //CS：
                  foreach (ManagementObject csbios in objCS.Get())
                  {
                        foreach (string item in strCS)
                        {
                              try
                              {
                                    hashSystem.Add("CS_" + item, csbios[item].ToString());
                              }
                              catch
                              {
                                    hashSystem.Add("CS_" + item, "");
                              }
                        }

                        break;
                  }
                  //CSP：
                  foreach (ManagementObject cspbios in objCSP.Get())
                  {
                        foreach (string item in strCSP)
                        {
                              try
                              {
                                    hashSystem.Add("CSP_" + item, cspbios[item].ToString());
                              }
                              catch
                              {
                                    hashSystem.Add("CSP_" + item, "");
                              }
                        }
                        break;
                  }
                  //CPU：
                  foreach (ManagementObject cpubios in objCPU.Get())
                  {
                        foreach (string item in strCPU)
                        {
                              try
                              {
                                    hashSystem.Add("CPU_" + item, cpubios[item].ToString());
                              }
                              catch
                              {
                                    hashSystem.Add("CPU_" + item, "");
                              }
                        }
                        break;
                  }
                  //MoBo：
                  foreach (ManagementObject mobobios in objMoBo.Get())
                  {
                        foreach (string item in strMoBo)
                        {
                              try
                              {
                                    hashSystem.Add("MoBo_" + item, mobobios[item].ToString());
                              }
                              catch
                              {
                                    hashSystem.Add("MoBo_" + item, "");
                              }
                        }
                        break;
                  }
                  //Drive：
                  foreach (ManagementObject drbios in objDrive.Get())
                  {
                        // Unlike the other classes, every drive is visited, and only those whose
                        // MediaType passes the NVerify.查句子含字 check for "Fixed" are counted.
                        string s;

                        // Convert.ToString turns a null MediaType into "" instead of throwing.
                        s = Convert.ToString(drbios["MediaType"]);
                        if (DrabeNix.NVerify.查句子含字(s, "Fixed"))
                        {
                              j++;
                              // Only the first fixed drive's MediaType is kept, as a single value
                              // rather than a list.
                              if (j == 1) strDrive_MediaType = drbios["MediaType"].ToString();
                              try
                              {
                                    // Models build a "|"-separated list in drive order, so two
                                    // fixed disks give "ModelA|ModelB". A drive whose Model throws
                                    // is left out of this list only, so positions in Drive_Model
                                    // and Drive_SerialNumber need not line up.
                                    if (String.IsNullOrEmpty(strDrive_Model))
                                    {
                                          strDrive_Model = drbios["Model"].ToString();
                                    }
                                    else
                                    {
                                          strDrive_Model = strDrive_Model + "|" + drbios["Model"].ToString();
                                    }
                              }
                              catch
                              {
                              }
                              try
                              {
                                    // An empty serial from the first drive leaves the list empty,
                                    // so the next serial starts the list instead of being joined
                                    // after a "|".
                                    if (String.IsNullOrEmpty(strDrive_SerialNumber))
                                    {
                                          strDrive_SerialNumber = drbios["SerialNumber"].ToString();
                                    }
                                    else
                                    {
                                          strDrive_SerialNumber = strDrive_SerialNumber + "|" + drbios["SerialNumber"].ToString();
                                    }
                              }
                              catch
                              {
                              }
                        }
                  }

                  // These three keys are added even when no fixed drive was found, holding "".
                  hashSystem.Add("Drive_MediaType", strDrive_MediaType);
                  hashSystem.Add("Drive_Model", strDrive_Model);
                  hashSystem.Add("Drive_SerialNumber", strDrive_SerialNumber);

                  //重要標記
                  hashSystem.Add("SystemRead", "True");

                  return hashSystem;
            } //讀系統資料
      } //class
} // namespace
