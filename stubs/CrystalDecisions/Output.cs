// Stand-in for the Crystal Reports runtime and viewer (CrystalDecisions.*): a plain renderer that
// shows a report's title, parameter values and rows as text and tables. This file: writing the
// rendered lines as a minimal PDF, and printing them with System.Drawing.Printing.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Text;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    /// <summary>
    /// Crystal Reports' PDF export keeps the report's layout, fonts and pictures; this writer only
    /// stacks the rendered text lines in 8-point Courier. Each page holds (page height minus two
    /// 36-point margins) / 10 lines, so 77 lines on portrait A4. Characters outside Latin-1 come
    /// out as '?'.
    /// </summary>
    internal static class PdfWriter
    {
        private const float FontSize = 8f;
        private const float Leading = 10f;
        private const float Margin = 36f;

        /// <summary>Page size in points for the print options (A4 or A5, turned for landscape).</summary>
        public static SizeF PageSize(PrintOptions options)
        {
            SizeF size = options.PaperSize == CrystalDecisions.Shared.PaperSize.PaperA5 ? new SizeF(420f, 595f) : new SizeF(595f, 842f);
            return options.PaperOrientation == PaperOrientation.Landscape ? new SizeF(size.Height, size.Width) : size;
        }

        /// <summary>One Courier text object per line, as many pages as the lines need.</summary>
        public static byte[] Write(IList<string> lines, PrintOptions options)
        {
            SizeF page = PageSize(options);
            int perPage = Math.Max(1, (int)((page.Height - 2 * Margin) / Leading));
            var pages = new List<string>();
            for (int first = 0; first == 0 || first < lines.Count; first += perPage)
            {
                var content = new StringBuilder();
                content.Append("BT /F1 ").Append(Number(FontSize)).Append(" Tf ").Append(Number(Leading)).Append(" TL ")
                       .Append(Number(Margin)).Append(' ').Append(Number(page.Height - Margin)).Append(" Td\n");
                for (int i = first; i < Math.Min(lines.Count, first + perPage); i++)
                {
                    content.Append('(').Append(Escape(lines[i])).Append(") Tj T*\n");
                }
                content.Append("ET\n");
                pages.Add(content.ToString());
            }

            var objects = new List<string>();
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>");
            var kids = new StringBuilder();
            for (int i = 0; i < pages.Count; i++) kids.Append(4 + 2 * i).Append(" 0 R ");
            objects.Add("<< /Type /Pages /Kids [" + kids + "] /Count " + pages.Count + " >>");
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>");
            for (int i = 0; i < pages.Count; i++)
            {
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " + Number(page.Width) + " " + Number(page.Height) +
                            "] /Resources << /Font << /F1 3 0 R >> >> /Contents " + (5 + 2 * i) + " 0 R >>");
                objects.Add("<< /Length " + Latin1.GetByteCount(pages[i]) + " >>\nstream\n" + pages[i] + "endstream");
            }

            var pdf = new StringBuilder("%PDF-1.4\n");
            var offsets = new List<int>();
            foreach (string body in objects)
            {
                offsets.Add(Latin1.GetByteCount(pdf.ToString()));
                pdf.Append(offsets.Count).Append(" 0 obj\n").Append(body).Append("\nendobj\n");
            }
            int xref = Latin1.GetByteCount(pdf.ToString());
            pdf.Append("xref\n0 ").Append(objects.Count + 1).Append("\n0000000000 65535 f \n");
            foreach (int offset in offsets) pdf.Append(offset.ToString("D10")).Append(" 00000 n \n");
            pdf.Append("trailer\n<< /Size ").Append(objects.Count + 1).Append(" /Root 1 0 R >>\nstartxref\n").Append(xref).Append("\n%%EOF\n");
            return Latin1.GetBytes(pdf.ToString());
        }

        private static readonly Encoding Latin1 = Encoding.GetEncoding("ISO-8859-1");

        private static string Number(float value)
        {
            return value.ToString("0.##", CultureInfo.InvariantCulture);
        }

        /// <summary>Escapes PDF string delimiters; characters outside Latin-1 become '?'.</summary>
        private static string Escape(string line)
        {
            var text = new StringBuilder();
            foreach (char c in line)
            {
                if (c == '(' || c == ')' || c == '\\') text.Append('\\').Append(c);
                else if (c < ' ' || c > '\u00ff') text.Append(c == '\t' ? ' ' : '?');
                else text.Append(c);
            }
            return text.ToString();
        }
    }

    /// <summary>
    /// Crystal Reports prints the laid-out report; this stub prints only the rendered text lines,
    /// one below another inside the page margins, in an 8-point monospace font, with no pictures,
    /// lines or boxes.
    /// </summary>
    internal static class SheetPrinter
    {
        /// <summary>Prints the lines in Courier New to PrintOptions.PrinterName (blank: the default printer).</summary>
        public static void Print(IList<string> lines, PrintOptions options, int copies, bool collated, int startPage, int endPage)
        {
            using (var document = new PrintDocument())
            using (var font = new Font(FontFamily.GenericMonospace, 8f))
            {
                if (!string.IsNullOrEmpty(options.PrinterName)) document.PrinterSettings.PrinterName = options.PrinterName;
                if (!document.PrinterSettings.IsValid) throw new InvalidPrinterException(document.PrinterSettings);
                document.PrinterSettings.Copies = (short)Math.Max(1, copies);
                document.PrinterSettings.Collate = collated;
                document.DefaultPageSettings.Landscape = options.PaperOrientation == PaperOrientation.Landscape;
                string paper = options.PaperSize == CrystalDecisions.Shared.PaperSize.PaperA5 ? "A5" : "A4";
                foreach (System.Drawing.Printing.PaperSize size in document.PrinterSettings.PaperSizes)
                {
                    if (size.PaperName.StartsWith(paper, StringComparison.OrdinalIgnoreCase)) { document.DefaultPageSettings.PaperSize = size; break; }
                }
                int next = 0, page = 1;
                document.PrintPage += (sender, e) =>
                {
                    // Pages before startPage are laid out but not drawn.
                    do
                    {
                        float y = e.MarginBounds.Top;
                        bool draw = page >= startPage;
                        while (next < lines.Count && y + font.GetHeight(e.Graphics) <= e.MarginBounds.Bottom)
                        {
                            if (draw) e.Graphics.DrawString(lines[next], font, Brushes.Black, e.MarginBounds.Left, y);
                            y += font.GetHeight(e.Graphics);
                            next++;
                        }
                        page++;
                    } while (page <= startPage && next < lines.Count);
                    e.HasMorePages = next < lines.Count && page <= endPage;
                };
                document.Print();
            }
        }
    }
}
