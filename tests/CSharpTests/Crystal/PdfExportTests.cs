/*
 * Writes a small report in .rpt text form, loads it into a ReportDocument, sets three parameters,
 * suppresses the remark object and picks A5 paper. It then exports to PDF and reads the bytes back
 * as text to check the drawn strings, the page size and the trailer.
 */
using System.IO;
using System.Text;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;
using Xunit;

namespace CSharpTests.Crystal
{
    /// <summary>A report in the .rpt text form, exported to PDF, holds its title and parameter values.</summary>
    public class PdfExportTests
    {
        [Fact]
        public void ExportedSheetHoldsItsVisibleLines()
        {
            string dir = Path.Combine(Path.GetTempPath(), "CrystalPdfTest");
            Directory.CreateDirectory(dir);
            string rpt = Path.Combine(dir, "01lsCustomerCustom.rpt");
            File.WriteAllText(rpt, "# custom list\nTitle: Customer (Custom)\nParameters: Company, Title,\n  Remark\n");
            var report = new ReportDocument();
            report.Load(rpt);
            report.SetParameterValue("pfnCompany", "Acme Trading");
            report.SetParameterValue("pfnTitle", "Customers A\\Z");
            report.SetParameterValue("pfnRemark", "hidden remark");
            // Suppressing infRemark is what keeps the pfnRemark value out of the output.
            report.ReportDefinition.ReportObjects["infRemark"].ObjectFormat.EnableSuppress = true;
            report.PrintOptions.PaperSize = PaperSize.PaperA5;

            string pdf = Path.Combine(dir, "out.pdf");
            report.ExportToDisk(ExportFormatType.PortableDocFormat, pdf);

            // ISO-8859-1 maps each byte to one char, so PDF operators and escaped strings can be
            // searched as plain text.
            string text = Encoding.GetEncoding("ISO-8859-1").GetString(File.ReadAllBytes(pdf));
            Assert.StartsWith("%PDF-1.4", text);
            // PDF string literals escape parentheses and backslashes, hence \( \) here and the
            // doubled backslash in Customers A\\Z.
            Assert.Contains("(Customer \\(Custom\\)) Tj", text);
            Assert.Contains("(Acme Trading) Tj", text);
            Assert.Contains("(Customers A\\\\Z) Tj", text);
            Assert.DoesNotContain("hidden remark", text);
            // A5 is 420 by 595 points in the MediaBox.
            Assert.Contains("/MediaBox [0 0 420 595]", text);
            Assert.EndsWith("%%EOF\n", text);
        }
    }
}
