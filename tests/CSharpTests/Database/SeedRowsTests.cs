using System;
using System.Data.SqlClient;
using ObvoVikControl;
using Xunit;

namespace CSharpTests.Database
{
    /// <summary>
    /// The shipped seed rows (04-Seed.sql, installed as SchemaTests installs it) as the program reads them on a fresh
    /// database: record 0 as "none", the standard cost and price, the cheque layout without a scanned form, and the
    /// head office's date format.
    /// </summary>
    public class SeedRowsTests
    {
        private static SqlConnection Open()
        {
            SchemaTests.Install();
            var cn = new SqlConnection(SchemaTests.ConnectionString(SchemaTests.TEST_DATABASE));
            cn.Open();
            return cn;
        }

        private static object Scalar(SqlConnection cn, string sSQL, params object[] nameValues)
        {
            var cmd = new SqlCommand(sSQL, cn);
            for (int i = 0; i < nameValues.Length; i += 2) cmd.Parameters.AddWithValue((string)nameValues[i], nameValues[i + 1]);
            return cmd.ExecuteScalar();
        }

        /// <summary>Company 0 is the lists' blank "none" row, so it sorts before every named company.</summary>
        [Fact]
        public void CompanyZero_IsBlankLikeEveryRecordZero()
        {
            using (var cn = Open())
                Assert.Equal("", Scalar(cn, "SELECT CompanyName FROM Company WHERE CompanyID = 0"));
        }

        /// <summary>
        /// Quotation 0 and offer 0 hold the standard cost and price: List > Material Cost and List > Product Price select
        /// them by QuoteDate/OfferDate on or before the as-at date and QuoteWETill/OfferWETill on or after it.
        /// </summary>
        [Fact]
        public void StandardQuotationAndOffer_AreInEffectToday()
        {
            using (var cn = Open())
            {
                Assert.Equal(1, (int)Scalar(cn, "SELECT count(*) FROM Quotation WHERE QuoteID = 0 AND QuoteDate <= @AsAt AND QuoteWETill >= @AsAt", "@AsAt", DateTime.Today));
                Assert.Equal(1, (int)Scalar(cn, "SELECT count(*) FROM Offer WHERE OfferID = 0 AND OfferDate <= @AsAt AND OfferWETill >= @AsAt", "@AsAt", DateTime.Today));
            }
        }

        /// <summary>
        /// Cheque Printer's layout of an account with no scanned cheque form (DocumentID 0): the row the setup grid reads
        /// (ReportSettingGrid.sbrTransferToVariable) holds the form's images as bytes.
        /// </summary>
        [Fact]
        public void ChequeLayoutWithoutScannedForm_GivesTheGridImageBytes()
        {
            using (var cn = Open())
            {
                int iReportObjectID = (int)Scalar(cn, "SELECT ISNULL(max(ReportObjectID), 0) + 1 FROM PrintSetting");
                Scalar(cn, "INSERT INTO PrintSetting (ReportObjectID, ReportID, DocumentID, OrganizationID, ReportObject, ReportObjectName, ObjectType, ShowObject) " +
                           "VALUES (@ID, 1, 0, 0, N'infPayTo', N'Pay To', N'TextObject', 1)", "@ID", iReportObjectID);
                try
                {
                    using (var dr = new SqlCommand("SELECT DocumentImageFront, DocumentImageBack FROM vReport_PrintSetting WHERE ReportObjectID = " + iReportObjectID, cn).ExecuteReader())
                    {
                        Assert.True(dr.Read());
                        Assert.IsType<byte[]>(dr[0]);
                        Assert.IsType<byte[]>(dr[1]);
                    }
                }
                finally { Scalar(cn, "DELETE FROM PrintSetting WHERE ReportObjectID = @ID", "@ID", iReportObjectID); }
            }
        }

        /// <summary>
        /// The head office's date format (mdiBusinessSuite2 FORMAT_DATE, every DateTimePicker's custom format) is set
        /// before Administration > Option is first saved, and Option's format box loads back the same pattern.
        /// </summary>
        [Fact]
        public void HeadOfficeDateFormat_IsAPatternOptionLoadsBack()
        {
            using (var cn = Open())
            using (var dtfFormat = new dtfDateFormat())
            {
                string sFormat = (string)Scalar(cn, "SELECT OptionValue FROM Optional WHERE OptionKey = N'dfbDateFormat' AND OrganizationID = 0");
                string sIndex = (string)Scalar(cn, "SELECT OptionValue FROM Optional WHERE OptionKey = N'dfbDateFormat|Index' AND OrganizationID = 0");
                Assert.NotEqual("", sFormat ?? "");
                dtfFormat.LoadDate();
                dtfFormat.SelectedIndex = int.Parse(sIndex);
                Assert.Equal(sFormat, dtfFormat.psDateFormat);
            }
        }
    }
}
