using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Data.SQLite;
using System.Windows.Forms;

namespace CalvaFen
{
    /// <summary>
    /// Runs SQL text on the database that NVar.ENUM_DATABASE_TYPE and NVar.CONNECTION_STRING name:
    /// SQLite through System.Data.SQLite, the SQL Server types through SqlClient. Each call opens
    /// and closes its own connection. A failure is handled by ePopMessage: THROW_EX rethrows,
    /// NONE and LOG stay silent, any other value shows the message under sPopTitle (only stored in
    /// NVar.ERROR_MESSAGE when IS_WINFORM is off). All but THROW_EX log it to the error file with
    /// the query and set NVar.ERROR_MESSAGE; the call then returns its default value.
    /// </summary>
    public static class NSQL
    {
        private static DbProviderFactory 取資料源()
        {
            if (NVar.ENUM_DATABASE_TYPE == NEnum.DB_TYPE.SQLite)
            { return SQLiteFactory.Instance; }
            return SqlClientFactory.Instance;
        }

        private static DbCommand 建指令(DbConnection cn, string sSQL)
        {
            DbCommand cm = cn.CreateCommand();
            cm.CommandText = sSQL;
            return cm;
        }

        private static DbConnection 開連接()
        {
            DbConnection cn = 取資料源().CreateConnection();
            cn.ConnectionString = NVar.CONNECTION_STRING;
            cn.Open();
            return cn;
        }

        private static void 報錯(Exception ex, string sSQL, string sPopTitle, NEnum.POP ePopMessage)
        {
            NFile.加程式錯誤至文件檔(sPopTitle, ex.Message, sSQL, false);
            NVar.ERROR_MESSAGE = sPopTitle + ": " + ex.Message;
            switch (ePopMessage)
            {
                case NEnum.POP.NONE:
                case NEnum.POP.LOG:
                    break;
                default:
                    if (NVar.IS_WINFORM)
                    { MessageBox.Show(ex.Message, sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error); }
                    break;
            }
        }

        private static object 取值(string sSQL, string sPopTitle, NEnum.POP ePopMessage)
        {
            try
            {
                using (DbConnection cn = 開連接())
                using (DbCommand cm = 建指令(cn, sSQL))
                { return cm.ExecuteScalar(); }
            }
            catch (Exception ex)
            {
                if (ePopMessage == NEnum.POP.THROW_EX) { throw; }
                報錯(ex, sSQL, sPopTitle, ePopMessage);
                return null;
            }
        }

        private static bool 填表(DataSet dsData, DataTable dtData, string sSQL, string sPopTitle, NEnum.POP ePopMessage, int iStartRecord = 0, int iMaxRecords = 0, string sSourceTable = "Table")
        {
            try
            {
                using (DbConnection cn = 開連接())
                using (DbCommand cm = 建指令(cn, sSQL))
                using (DbDataAdapter da = 取資料源().CreateDataAdapter())
                {
                    da.SelectCommand = cm;
                    if (dsData != null)
                    { da.Fill(dsData, iStartRecord, iMaxRecords, sSourceTable); }
                    else
                    { da.Fill(iStartRecord, iMaxRecords, dtData); }
                }
                return true;
            }
            catch (Exception ex)
            {
                if (ePopMessage == NEnum.POP.THROW_EX) { throw; }
                報錯(ex, sSQL, sPopTitle, ePopMessage);
                return false;
            }
        }

        /// <summary>
        /// Runs INSERT, UPDATE or DELETE text. NVar.SUCCESS is false until the statement has run.
        /// </summary>
        public static void 寫(string sSQL, string sPopTitle, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            NVar.SUCCESS = false;
            try
            {
                using (DbConnection cn = 開連接())
                using (DbCommand cm = 建指令(cn, sSQL))
                { cm.ExecuteNonQuery(); }
                NVar.SUCCESS = true;
            }
            catch (Exception ex)
            {
                if (ePopMessage == NEnum.POP.THROW_EX) { throw; }
                報錯(ex, sSQL, sPopTitle, ePopMessage);
            }
        }

        /// <summary>
        /// Returns the first row. NVar.SUCCESS is true only when a row was read; otherwise the
        /// result is null.
        /// </summary>
        public static DataRow 讀數據行(string sSQL, string sPopTitle, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            NVar.SUCCESS = false;
            DataTable dtData = new DataTable();
            if (填表(null, dtData, sSQL, sPopTitle, ePopMessage, 0, 1) && dtData.Rows.Count > 0)
            {
                NVar.SUCCESS = true;
                return dtData.Rows[0];
            }
            return null;
        }

        /// <summary>
        /// Returns the rows from iStartRecord on, at most iMaxRecords of them (0 means all), in a
        /// table named sTableName, filtered by sRowFilter and ordered by sSort when they are given
        /// (DataView syntax). A failed query gives an empty table.
        /// </summary>
        public static DataTable 選數據表(string sSQL, string sPopTitle, int iStartRecord = 0, int iMaxRecords = 0, string sTableName = "", string sRowFilter = "", string sSort = "", NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            DataTable dtData = new DataTable(sTableName);
            填表(null, dtData, sSQL, sPopTitle, ePopMessage, iStartRecord, iMaxRecords);
            if (string.IsNullOrEmpty(sRowFilter) && string.IsNullOrEmpty(sSort))
            { return dtData; }
            dtData.DefaultView.RowFilter = sRowFilter;
            dtData.DefaultView.Sort = sSort;
            return dtData.DefaultView.ToTable(sTableName);
        }

        /// <summary>
        /// Returns the rows in a data set whose table is named "Table". A failed query gives an
        /// empty data set.
        /// </summary>
        public static DataSet 選數據集(string sSQL, string sPopTitle, int iStartRecord = 0, int iMaxRecords = 0, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            DataSet dsData = new DataSet();
            填表(dsData, null, sSQL, sPopTitle, ePopMessage, iStartRecord, iMaxRecords);
            return dsData;
        }

        /// <summary>
        /// Adds the rows to dsData as the table sTableName (appended when it is already there).
        /// </summary>
        public static void 填數據集(DataSet dsData, string sTableName, string sSQL, string sPopTitle, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            填表(dsData, null, sSQL, sPopTitle, ePopMessage, 0, 0, sTableName);
        }

        /// <summary>
        /// The columns of a table: for SQLite the rows of table_info (name, type, ...), for SQL
        /// Server those of INFORMATION_SCHEMA.COLUMNS (COLUMN_NAME, DATA_TYPE, ...), in column order.
        /// These are the structures NConvert.解縱行為插入字串 and 解資料庫表為插入字串 read.
        /// </summary>
        public static DataTable 選資料庫表構造(string sTableName, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            string sSQL = NVar.ENUM_DATABASE_TYPE == NEnum.DB_TYPE.SQLite
                ? "SELECT * FROM pragma_table_info(@TableName)"
                : "SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME=@TableName ORDER BY ORDINAL_POSITION";
            DataTable dtStructure = new DataTable(sTableName);
            try
            {
                using (DbConnection cn = 開連接())
                using (DbCommand cm = 建指令(cn, sSQL))
                using (DbDataAdapter da = 取資料源().CreateDataAdapter())
                {
                    DbParameter pm = cm.CreateParameter();
                    pm.ParameterName = "@TableName";
                    pm.Value = sTableName;
                    cm.Parameters.Add(pm);
                    da.SelectCommand = cm;
                    da.Fill(dtStructure);
                }
            }
            catch (Exception ex)
            {
                if (ePopMessage == NEnum.POP.THROW_EX) { throw; }
                報錯(ex, sSQL, "Select " + sTableName + " Structure", ePopMessage);
            }
            return dtStructure;
        }

        /// <summary>
        /// sSQL is the text after SELECT; NVar.SQL_TOP or SQL_LIMIT cut it to one row. True when it
        /// gives a row; bErrorReturnValue when the query fails.
        /// </summary>
        public static bool 查有無(string sSQL, string sPopTitle, bool bErrorReturnValue = false, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            sSQL = "SELECT" + NVar.SQL_TOP + sSQL + NVar.SQL_LIMIT;
            try
            {
                using (DbConnection cn = 開連接())
                using (DbCommand cm = 建指令(cn, sSQL))
                using (DbDataReader dr = cm.ExecuteReader())
                { return dr.Read(); }
            }
            catch (Exception ex)
            {
                if (ePopMessage == NEnum.POP.THROW_EX) { throw; }
                報錯(ex, sSQL, sPopTitle, ePopMessage);
                return bErrorReturnValue;
            }
        }

        /// <summary>
        /// sCondition is a bare SQL condition such as "EXISTS (...) OR EXISTS (...)". Returns its
        /// truth, or bErrorReturnValue when it cannot be evaluated.
        /// </summary>
        public static bool 查已經(string sCondition, string sPopTitle, bool bErrorReturnValue = false, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            string sSQL = "SELECT CASE WHEN " + sCondition + " THEN 1 ELSE 0 END";
            object oValue = 取值(sSQL, sPopTitle, ePopMessage);
            if (oValue == null)
            { return bErrorReturnValue; }
            return NConvert.翻無為零(oValue) == 1;
        }

        /// <summary>
        /// The first column of the first row, or sDefault when there is none or it is NULL.
        /// </summary>
        public static string 取字串(string sSQL, string sPopTitle, string sDefault = "", NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            return NConvert.翻無為字串(取值(sSQL, sPopTitle, ePopMessage), sDefault);
        }

        public static DateTime 取日期(string sSQL, string sPopTitle, DateTime yDefault, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            return NConvert.翻無為日期(取值(sSQL, sPopTitle, ePopMessage), yDefault);
        }

        public static bool 取是否(string sSQL, string sPopTitle, bool bDefault = false, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            object oValue = 取值(sSQL, sPopTitle, ePopMessage);
            if (oValue is string)
            { return NConvert.翻無字串為否(oValue); }
            return NConvert.翻無為是否(oValue, bDefault);
        }

        /// <summary>
        /// The first column of the first row as a whole number. iDefault (-1 unless given) stands
        /// for no row, NULL or a failed query, so a negative result means "not found".
        /// </summary>
        public static int 取算整數(string sSQL, string sPopTitle, int iDefault = -1, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            return NConvert.翻無為整數(取值(sSQL, sPopTitle, ePopMessage), iDefault);
        }

        /// <summary>
        /// The first column of the first row as an amount, dDefault when there is none (a SUM over
        /// no rows) or the query fails.
        /// </summary>
        public static decimal 取算數目(string sSQL, string sPopTitle, decimal dDefault = 0, NEnum.POP ePopMessage = NEnum.POP.ALL)
        {
            return NConvert.翻無為數目(取值(sSQL, sPopTitle, ePopMessage), dDefault);
        }
    }
}
