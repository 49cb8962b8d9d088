/*
 * Groups the option enumerations shared across the program: address-existence results, database
 * engines and types, tri-state booleans, server versions, column sets, OS versions, message modes
 * and time units.
 */
using System.Windows.Forms;

namespace CalvaFen {
    public static class NEnum {

        /// <summary>
        /// Result of NVerify.查遠程文件存在: Yes when the response address equals the request, No when the
        /// host matches or a 404 occurs, Err on other failures, Redirect when the host differs.
        /// </summary>
        public enum EXIST {
            Yes, No, Err, Redirect
        }
        public enum DB_ENGINE {
            SQLite,
            Nebula_SQLite,
            Demo_SQLite,
            SQLServer,
            Nebula_SQLServer,
            Demo_SQLServer,
            LocalDB,
            Demo_LocalDB, MySQL, Access
        }
        public enum DB_TYPE {
            SQL_Server, LocalDB, SQLite,
            SQLITE = SQLite, SQLSERVER = SQL_Server, SQL_SERVER = SQL_Server, MSSQL = SQL_Server, SQLExpress = SQL_Server, MYSQL
        }
        public enum BOOLEAN {
            /// <summary>
            /// The Chinese-named members are aliases carrying the same values as All, Yes and No,
            /// so either spelling compares equal.
            /// </summary>
            All, Yes, No, 不論 = All, 是 = Yes, 否 = No
        }
        public enum SQL_SERVER_VERSION {
            SQL2008, SQL2012, SQL2014, SQL2016
        }
        public enum COLUMN {
            All,
            Minimum,
            Basic,
            REPORT_ID,
            NORMAL = All, ADDRESS, BARCODE
        }
        public enum OS {
            /// <summary>
            /// Members take ascending values in declaration order, so relational comparisons
            /// between them follow that order.
            /// </summary>
            WIN95, NT4, WIN98, WINME,
            WIN2K, WINXP, SVR03, VISTA, SVR08, SVR08R2, WIN7, WIN8, SVR12, WIN8_1, SVR12R2, WIN10, SVR16
        }
        public enum POP {
            ALL,
            NONE,
            EXCL_EXIST,
            THROW_EX,
            空白, 硬報, 軟報, 靜默, ERROR, evError, OK, 無, 彈, Z_彈, SHOW, NO, HIDE, 顯示, 檢碼, NUMBER, OPTION, MSG_EXIST, LOG, MSG, SUB_LINE, Below
        }
        public enum TIME_UNIT {
            None,
            Auto,
            Tick,
            MicroSecond,
            MilliSecond,
            Second,
            Minute,
            Hour,
            Day
        }
    }
}
