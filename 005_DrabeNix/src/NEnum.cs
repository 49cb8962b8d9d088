/*
 * Holds the program's named constant sets as enums nested in one static class, so callers write
 * them as NEnum.X.Y.
 */
using System;

namespace DrabeNix
{
    public static class NEnum
    {
        #region === ... ... 此區為常用自訂 Enum 類別 ... ...

        /// <summary>
        /// Values are explicit, so an int stored or cast from a member keeps its meaning only while
        /// these numbers stay fixed. None is 6, not 0, so default(HOST) is Mochahost.
        /// </summary>
        public enum HOST
        {
            Mochahost = 0,
            Melvato13R = 1,
            MelvatoQ19 = 2,
            MelvatoG44 = 3,
            Velberex140 = 4,
            Melvato430 = 5,
            None = 6
        }

        public enum DEVICE
        {
            Master = 0,
            WebHost = 1,
            Mobile = 2,
            Backup = 3,
            WebServer = 4
        }

        public enum DEVICE_NAME
        {
            /// <summary>
            /// Unkonwn is 0 and therefore also the value of default(DEVICE_NAME).
            /// </summary>
            Unkonwn = 0,
            Inspiron_13R = 1,
            Iconia_Tab_8W = 2,
            Asrock_Q1900 = 3,
            Asrock_G4400 = 4,
            Asus_G4400 = 5,
            AM3_140 = 6,
            AM3_400E = 7
        }

        public enum TIME_UNIT { None = 0, Auto = 1, Tick = 2, MicroSecond = 3, MilliSecond = 4, Second = 5, Minute = 6, Hour = 7, Day = 8 }

        public enum SITE_GROUP
        {
            ObvoVik = 0,
            MelvatoSite = 1,
            MelvatoBIZ = 2,
            MelvatoUK = 3,
            MelvatoNET = 4,
            MelvatoCOM = 5,
            MelvatoMY = 6,
            Velberex = 7,
            VelberexStore = 8,
            MelvatoLocal = 9,
            Melvato = 10
        }

        public enum SITE_TYPE
        {
            Root = 0,
            Product = 1,
            Gallery = 2,
            Directory = 3,
            Download = 4,
            WebStore = 5,
            Local = 6
        }

        public enum POP
        {
            ALL = 0,
            NONE = 1,
            EXCL_EXIST = 2,
            THROW_EX = 3
        }

        public enum DB_TYPE
        {
            SQL_Server = 0,
            MySQL = 1,
            SQLite = 2,
            LocalDB = 3
        }

        /// <summary>
        /// No values are given, so members number 0 to 8 in declaration order; inserting or
        /// reordering one shifts the int of every later member, and Master_SQLite is the default.
        /// </summary>
        public enum DB_ENGINE
        {
            Master_SQLite,
            MochaHost_MySQL,
            MySQL,
            SQLServer,
            MochaHost_SQLServer,
            Demo_SQLServer,
            LocalDB,
            Website_SQLite,
            MochaHost_SQLite
        }

        public enum UPDATE
        {
            All = 0,
            Minimum = 1,
            Basic = 2
        }

        public enum SQL_SERVER_VERSION { SQL2008 = 0, SQL2012 = 1, SQL2014 = 2, SQL2016 = 3 }

        public enum OS
        {
            WIN95 = 0,
            NT4 = 1,
            WIN98 = 2,
            WINME = 3,
            WIN2K = 4,
            WINXP = 5,
            SVR03 = 6,
            VISTA = 7,
            SVR08 = 8,
            SVR08R2 = 9,
            WIN7 = 10,
            WIN8 = 11,
            SVR12 = 12,
            WIN8_1 = 13,
            SVR12R2 = 14,
            WIN10 = 15,
            SVR16 = 16
        }

        /// <summary>
        /// NVerify.查遠程文件存在 returns these. Yes means the final URL equals the requested one. No
        /// covers a same-domain redirect, a 404 or a blank URL. Redirect means another domain, and
        /// Err covers other failures.
        /// </summary>
        public enum EXIST { Yes = 0, No = 1, Err = 2, Redirect = 3 };

        /// <summary>
        /// The members have implicit values 0 to 7 in order, and C# allows the trailing comma.
        /// </summary>
        public enum TASK { Server_Active, Design_Mode, Hide_Adsense, Hide_Intext_Ads, Hide_Statistic, Disable_Submit, Disable_Log, Hide_Affiliate, };

        /// <summary>
        /// All is 0 and the default, Yes 1 and No 2, so these values do not line up with
        /// bool-to-int conversion.
        /// </summary>
        public enum BOOLEAN { All = 0, Yes = 1, No = 2 };

        public enum DOWNLOAD_TYPE
        {
            All = 0,
            Freeware = 1,
            Shareware = 2,
            Demo = 3,
            Commercial = 4,
            Undefined = 5,
            Best = 6,
            GoodSoft = 7,
            Jack = 8,
            None = 9
        }

        #endregion
    }
}
