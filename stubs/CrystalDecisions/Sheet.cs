// Stand-in for the Crystal Reports runtime and viewer (CrystalDecisions.*): a plain renderer that
// shows a report's title, parameter values and rows as text and tables. This file: the rendered
// content (header lines, a table of rows, footer lines) shared by the viewer, PDF and printer.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    /// <summary>
    /// Crystal Reports draws each object at its own position and in its own font; this stub
    /// flattens the report to text. Objects with the same Top value join into one line, and a field
    /// in a header or footer shows the value of the first row. The detail section becomes a table.
    /// Each column's caption is the page-header text object named "lbl" plus the column name after
    /// its first three letters.
    /// </summary>
    internal class Sheet
    {
        public readonly List<string> HeaderLines = new List<string>();
        public readonly List<string> Captions = new List<string>();
        public readonly List<string[]> Rows = new List<string[]>();
        public readonly List<string> FooterLines = new List<string>();
        /// <summary>Whether a visible line object of the page header rules off the captions.</summary>
        public bool Rule;

        /// <summary>
        /// Renders the report: visible text and field objects of the report and page headers line
        /// by line (top to bottom), the visible detail fields as a table, then the footers. With
        /// <paramref name="error"/> given, a failure to read the rows is written there instead of
        /// thrown.
        /// </summary>
        public static Sheet Render(ReportDocument report, Action<string> error)
        {
            var sheet = new Sheet();
            DataTable rows;
            try
            {
                rows = report.FetchRows();
            }
            catch (Exception ex)
            {
                if (error == null) throw;
                error(ex.Message);
                rows = new DataTable();
            }
            Sections sections = report.ReportDefinition.Sections;
            Section pageHeader = sections[ReportLayout.PageHeader];
            Section detail = sections[ReportLayout.Detail];
            foreach (Section section in sections)
            {
                if (section.SectionFormat.EnableSuppress || section == pageHeader || section == detail) continue;
                List<string> target = section.Name == ReportLayout.ReportFooter || section.Name == ReportLayout.PageFooter ? sheet.FooterLines : sheet.HeaderLines;
                foreach (var line in section.ReportObjects.Where(Visible).GroupBy(o => o.Top).OrderBy(g => g.Key))
                {
                    string text = string.Join("  ", line.OrderBy(o => o.Left).Select(o => Text(report, o, rows)).Where(t => t.Length > 0));
                    if (text.Length > 0) target.Add(text);
                }
            }
            if (detail == null || detail.SectionFormat.EnableSuppress) return sheet;

            sheet.Rule = pageHeader != null && !pageHeader.SectionFormat.EnableSuppress && pageHeader.ReportObjects.Any(o => o is LineObject && Visible(o));
            List<ReportObject> all = ReportData.Columns(report);
            List<ReportObject> columns = detail.ReportObjects.Where(o => Visible(o) && all.Contains(o)).OrderBy(o => o.Left).ToList();
            foreach (ReportObject column in columns)
            {
                var caption = pageHeader == null || pageHeader.SectionFormat.EnableSuppress ? null : pageHeader.ReportObjects["lbl" + column.Name.Substring(3)] as TextObject;
                sheet.Captions.Add(caption != null && Visible(caption) ? caption.Text ?? "" : "");
            }
            foreach (DataRow row in rows.Rows)
            {
                sheet.Rows.Add(columns.Select(c => Format(c, row[all.IndexOf(c)])).ToArray());
            }
            return sheet;
        }

        private static bool Visible(ReportObject o)
        {
            return !o.ObjectFormat.EnableSuppress;
        }

        private static string Text(ReportDocument report, ReportObject o, DataTable rows)
        {
            var text = o as TextObject;
            if (text != null) return text.Text ?? "";
            string source = ReportData.SourceOf(o);
            if (source == null) return "";
            if (source.StartsWith("{?"))
            {
                object value;
                report.ParameterValues.TryGetValue(source.Substring(2, source.Length - 3), out value);
                return Format(o, value);
            }
            int index = ReportData.Columns(report).IndexOf(o);
            return index >= 0 && rows.Rows.Count > 0 ? Format(o, rows.Rows[0][index]) : "";
        }

        /// <summary>A value as the object shows it: numbers with its decimals, dates in its format.</summary>
        public static string Format(ReportObject o, object value)
        {
            if (value == null || value is DBNull) return "";
            if (value is byte[]) return "[image]";
            var field = o as FieldObject;
            if (field != null && (value is decimal || value is double || value is float))
            {
                return Convert.ToDecimal(value).ToString("N" + field.FieldFormat.NumericFormat.DecimalPlaces, CultureInfo.InvariantCulture);
            }
            if (field != null && value is DateTime)
            {
                return FormatDate((DateTime)value, field.FieldFormat.DateFormat);
            }
            return Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Dates come out only in these invariant-culture patterns: dd/MM/yyyy for a leading-zero
        /// month and dd MMMM yyyy for a long month. NoDay drops the day and NoMonth drops the
        /// month, and the four-digit year always stays.
        /// </summary>
        private static string FormatDate(DateTime date, DateFieldFormat format)
        {
            var parts = new List<string>();
            if (format.DayFormat == DayFormat.LeadingZeroNumericDay) parts.Add("dd");
            if (format.MonthFormat == MonthFormat.LeadingZeroNumericMonth) parts.Add("MM");
            if (format.MonthFormat == MonthFormat.LongMonth) parts.Add("MMMM");
            parts.Add("yyyy");
            string separator = format.MonthFormat == MonthFormat.LeadingZeroNumericMonth ? "/" : " ";
            return date.ToString(string.Join(separator, parts), CultureInfo.InvariantCulture);
        }

        /// <summary>The whole sheet as text lines, the table in padded columns.</summary>
        public List<string> Lines
        {
            get
            {
                var lines = new List<string>(HeaderLines);
                if (Captions.Count > 0)
                {
                    int[] widths = new int[Captions.Count];
                    foreach (string[] row in new[] { Captions.ToArray() }.Concat(Rows))
                    {
                        for (int i = 0; i < widths.Length; i++) widths[i] = Math.Min(40, Math.Max(widths[i], row[i].Length));
                    }
                    lines.Add("");
                    lines.Add(Join(Captions.ToArray(), widths));
                    if (Rule) lines.Add(Join(widths.Select(w => new string('-', w)).ToArray(), widths));
                    lines.AddRange(Rows.Select(r => Join(r, widths)));
                }
                if (FooterLines.Count > 0)
                {
                    lines.Add("");
                    lines.AddRange(FooterLines);
                }
                return lines;
            }
        }

        private static string Join(string[] cells, int[] widths)
        {
            var text = new StringBuilder();
            for (int i = 0; i < cells.Length; i++)
            {
                string cell = cells[i].Replace("\r", " ").Replace("\n", " ");
                if (cell.Length > widths[i]) cell = cell.Substring(0, widths[i]);
                text.Append(i == cells.Length - 1 ? cell : cell.PadRight(widths[i] + 2));
            }
            return text.ToString().TrimEnd();
        }
    }
}
