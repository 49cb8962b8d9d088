// Stand-in for the Crystal Reports runtime and viewer (CrystalDecisions.*): a plain renderer that
// shows a report's title, parameter values and rows as text and tables. This file: the layout a
// report class or a .rpt text form describes.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace CrystalDecisions.CrystalReports.Engine
{
    internal class ReportTextForm
    {
        public string Title = "";
        public string From = "";
        public string Fields = "";
        public string Parameters = "Company, Address, Title, Remark";
    }

    internal static class ReportLayout
    {
        internal static readonly Font DefaultFont = new Font(FontFamily.GenericSansSerif, 9f);

        public const string ReportHeader = "secReportHeader";
        public const string PageHeader = "secPageHeader";
        public const string Detail = "secDetail";
        public const string ReportFooter = "secReportFooter";
        public const string PageFooter = "secPageFooter";

        /// <summary>
        /// Report header: txtReportName (the title) and one field infX per parameter X, showing
        /// pfnX. Page header: a caption lblF per column over the line linPageHeader. Detail: a field
        /// fieF per column (imgF for an image column).
        /// </summary>
        public static ReportDefinition Build(string title, string fields, string parameters)
        {
            var def = new ReportDefinition();
            foreach (string name in new[] { ReportHeader, PageHeader, Detail, ReportFooter, PageFooter })
            {
                def.Sections.Add(new Section(name));
            }
            Section header = def.Sections[ReportHeader];
            def.Add(header, new TextObject("txtReportName", title) { Width = 9000, Height = 360 });
            int top = 400;
            foreach (string p in Split(parameters))
            {
                def.Add(header, new FieldObject("inf" + p, "{?pfn" + p + "}") { Top = top, Width = 9000 });
                top += 280;
            }
            header.Height = top;

            def.Add(def.Sections[PageHeader], new LineObject("linPageHeader") { Top = 260, Width = 9000, Height = 0 });
            var used = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            int left = 0;
            foreach (string f in Split(fields))
            {
                bool image = f.StartsWith("@");
                string column = image ? f.Substring(1).Trim() : f;
                string field = column.Contains(".") ? column.Substring(column.LastIndexOf('.') + 1) : column;
                string key = used.Add(field) ? field : column.Replace(".", "");
                int width = image ? 1440 : 1800;
                def.Add(def.Sections[PageHeader], new TextObject("lbl" + key, Caption(key)) { Left = left, Width = width });
                if (image)
                {
                    def.Add(def.Sections[Detail], new BlobFieldObject("img" + key, "{" + column + "}") { Left = left, Width = width, Height = 1440 });
                }
                else
                {
                    def.Add(def.Sections[Detail], new FieldObject("fie" + key, "{" + column + "}") { Left = left, Width = width });
                }
                left += width;
            }
            return def;
        }

        /// <summary>"CompanyName" gives "Company Name".</summary>
        public static string Caption(string field)
        {
            return Regex.Replace(field, "(?<=[a-z0-9])(?=[A-Z])", " ");
        }

        public static IEnumerable<string> Split(string list)
        {
            return (list ?? "").Split(',').Select(s => s.Trim()).Where(s => s.Length > 0);
        }

        /// <summary>The table names a FROM clause names (after FROM-start, JOIN or a comma).</summary>
        public static IEnumerable<string> TableNames(string from)
        {
            if (string.IsNullOrEmpty(from)) yield break;
            // A derived table "(SELECT ...) name" counts by its name.
            string outer = from;
            while (Regex.IsMatch(outer, @"\([^()]*\)")) outer = Regex.Replace(outer, @"\([^()]*\)", "");
            var seen = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            foreach (Match m in Regex.Matches(outer, @"(?:^|\bJOIN\s+|,)\s*(?:AS\s+)?([A-Za-z_][A-Za-z0-9_]*)", RegexOptions.IgnoreCase))
            {
                if (seen.Add(m.Groups[1].Value)) yield return m.Groups[1].Value;
            }
        }

        /// <summary>
        /// Reads "Key: value" lines (Title, From, Fields, Parameters); a line starting with a
        /// blank continues the value before it; "#" starts a comment line.
        /// </summary>
        public static ReportTextForm ReadTextForm(string path)
        {
            var values = new Dictionary<string, StringBuilder>(StringComparer.OrdinalIgnoreCase);
            StringBuilder last = null;
            foreach (string line in File.ReadAllLines(path))
            {
                if (line.Trim().Length == 0 || line.TrimStart().StartsWith("#")) continue;
                if (char.IsWhiteSpace(line[0]) && last != null)
                {
                    last.Append(' ').Append(line.Trim());
                    continue;
                }
                int colon = line.IndexOf(':');
                if (colon <= 0) throw new InvalidDataException(path + " is not a report text form: " + line);
                last = new StringBuilder(line.Substring(colon + 1).Trim());
                values[line.Substring(0, colon).Trim()] = last;
            }
            if (!values.ContainsKey("Title")) throw new InvalidDataException(path + " names no Title.");
            var form = new ReportTextForm();
            form.Title = values["Title"].ToString();
            if (values.ContainsKey("From")) form.From = values["From"].ToString();
            if (values.ContainsKey("Fields")) form.Fields = values["Fields"].ToString();
            if (values.ContainsKey("Parameters")) form.Parameters = values["Parameters"].ToString();
            return form;
        }
    }
}
