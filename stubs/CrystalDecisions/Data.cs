// Stand-in for the Crystal Reports runtime and viewer (CrystalDecisions.*): a plain renderer that
// shows a report's title, parameter values and rows as text and tables. This file: reading the
// rows (System.Data.SqlClient) and turning a selection formula into a SQL WHERE clause.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using System.Text;

namespace CrystalDecisions.CrystalReports.Engine
{
    internal static class ReportData
    {
        /// <summary>The detail columns of a report: field or blob objects of the detail section.</summary>
        public static List<ReportObject> Columns(ReportDocument report)
        {
            Section detail = report.ReportDefinition.Sections[ReportLayout.Detail];
            if (detail == null) return new List<ReportObject>();
            return detail.ReportObjects.Where(o => SourceOf(o) != null && !SourceOf(o).StartsWith("{?")).ToList();
        }

        public static string SourceOf(ReportObject o)
        {
            var field = o as FieldObject;
            if (field != null) return field.Source;
            var blob = o as BlobFieldObject;
            return blob != null ? blob.Source : null;
        }

        /// <summary>The SELECT statement for the report, its values in <paramref name="values"/>.</summary>
        public static string BuildSelect(ReportDocument report, string formula, List<object> values)
        {
            List<ReportObject> columns = Columns(report);
            var select = new StringBuilder("SELECT ");
            for (int i = 0; i < columns.Count; i++)
            {
                if (i > 0) select.Append(", ");
                select.Append(SourceOf(columns[i]).Trim('{', '}')).Append(" AS c").Append(i);
            }
            if (columns.Count == 0) select.Append("1 AS c0");
            select.Append(" FROM ").Append(report.RecordSource);
            if (!string.IsNullOrWhiteSpace(formula))
            {
                select.Append(" WHERE ").Append(SelectionFormula.ToSql(formula, values));
            }
            if (columns.Count > 0 && columns[0] is FieldObject)
            {
                // In this stub, rows always come sorted by the first detail column when it is a
                // field. Crystal Reports sorts records only by the record sort fields a report
                // defines.
                select.Append(" ORDER BY c0");
            }
            return select.ToString();
        }

        /// <summary>Reads the rows from the server and database of the report's logon.</summary>
        public static DataTable Fetch(ReportDocument report)
        {
            var table = new DataTable();
            if (string.IsNullOrWhiteSpace(report.RecordSource)) return table;
            var values = new List<object>();
            string sql = BuildSelect(report, report.RecordSelectionFormula, values);
            using (var connection = new SqlConnection(ConnectionString(report.ConnectionInfo)))
            using (var command = new SqlCommand(sql, connection))
            {
                for (int i = 0; i < values.Count; i++)
                {
                    command.Parameters.AddWithValue("@p" + i, values[i]);
                }
                connection.Open();
                using (var adapter = new SqlDataAdapter(command))
                {
                    adapter.Fill(table);
                }
            }
            return table;
        }

        public static string ConnectionString(CrystalDecisions.Shared.ConnectionInfo info)
        {
            var builder = new SqlConnectionStringBuilder();
            builder.DataSource = info.ServerName;
            builder.InitialCatalog = info.DatabaseName;
            if (string.IsNullOrEmpty(info.UserID))
            {
                builder.IntegratedSecurity = true;
            }
            else
            {
                builder.UserID = info.UserID;
                builder.Password = info.Password;
            }
            return builder.ConnectionString;
        }
    }

    /// <summary>
    /// Turns a record selection formula into a SQL condition: {Table.Field}, = &lt;&gt; &lt; &gt;
    /// &lt;= &gt;=, True/False, numbers, quoted strings, DateTime(y,m,d[,h,n,s]) (also Date(..)), #date#,
    /// "IN DateTime(..) TO DateTime(..)", AND/OR/NOT and parentheses. Values become @p0, @p1 ...
    /// </summary>
    internal class SelectionFormula
    {
        private readonly List<string> tokens;
        private readonly List<object> values;
        private int pos;

        private SelectionFormula(string formula, List<object> values)
        {
            tokens = Tokenize(formula);
            this.values = values;
        }

        public static string ToSql(string formula, List<object> values)
        {
            var parser = new SelectionFormula(formula, values);
            string sql = parser.Or();
            if (parser.pos < parser.tokens.Count)
            {
                throw new FormatException("Unexpected '" + parser.tokens[parser.pos] + "' in selection formula: " + formula);
            }
            return sql;
        }

        private string Peek { get { return pos < tokens.Count ? tokens[pos] : ""; } }

        private bool Accept(string word)
        {
            if (string.Equals(Peek, word, StringComparison.OrdinalIgnoreCase))
            {
                pos++;
                return true;
            }
            return false;
        }

        private void Expect(string word)
        {
            if (!Accept(word)) throw new FormatException("Expected '" + word + "' but found '" + Peek + "' in selection formula.");
        }

        private string Or()
        {
            string left = And();
            while (Accept("OR")) left = left + " OR " + And();
            return left;
        }

        private string And()
        {
            string left = Not();
            while (Accept("AND")) left = left + " AND " + Not();
            return left;
        }

        private string Not()
        {
            if (Accept("NOT")) return "NOT " + Not();
            return Comparison();
        }

        private static readonly string[] Operators = { "=", "<>", "<", ">", "<=", ">=" };

        private string Comparison()
        {
            if (Accept("("))
            {
                string inner = Or();
                Expect(")");
                return "(" + inner + ")";
            }
            string left = Operand();
            if (Accept("IN"))
            {
                string from = Operand();
                Expect("TO");
                string to = Operand();
                return "(" + left + " >= " + from + " AND " + left + " <= " + to + ")";
            }
            if (Operators.Contains(Peek))
            {
                string op = tokens[pos++];
                return left + " " + op + " " + Operand();
            }
            // A boolean field standing alone is a test for True.
            return left + " = " + Value(true);
        }

        private string Operand()
        {
            string token = Peek;
            if (token.Length == 0) throw new FormatException("Selection formula ends too soon.");
            pos++;
            if (token.StartsWith("{")) return token.Substring(1, token.Length - 2).Trim();
            if (token.StartsWith("'") || token.StartsWith("\""))
            {
                char quote = token[0];
                return Value(token.Substring(1, token.Length - 2).Replace(new string(quote, 2), new string(quote, 1)));
            }
            if (char.IsDigit(token[0]) || token[0] == '-' || token[0] == '.')
            {
                int whole;
                if (int.TryParse(token, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, out whole)) return Value(whole);
                return Value(decimal.Parse(token, NumberStyles.Number, CultureInfo.InvariantCulture));
            }
            if (token.StartsWith("#"))
            {
                // A #date# literal, as the program's own culture writes a date.
                string text = token.Trim('#');
                DateTime date;
                if (!DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out date))
                {
                    date = DateTime.Parse(text, CultureInfo.InvariantCulture);
                }
                return Value(date);
            }
            if (token.Equals("True", StringComparison.OrdinalIgnoreCase)) return Value(true);
            if (token.Equals("False", StringComparison.OrdinalIgnoreCase)) return Value(false);
            if (token.Equals("DateTime", StringComparison.OrdinalIgnoreCase) || token.Equals("Date", StringComparison.OrdinalIgnoreCase))
            {
                Expect("(");
                var parts = new List<int>();
                do
                {
                    parts.Add(int.Parse(tokens[pos++], CultureInfo.InvariantCulture));
                } while (Accept(","));
                Expect(")");
                while (parts.Count < 6) parts.Add(0);
                return Value(new DateTime(parts[0], parts[1], parts[2], parts[3], parts[4], parts[5]));
            }
            // Any function, keyword or operator not handled above throws here. Crystal Reports'
            // formula language accepts many more, such as its string and date functions.
            throw new FormatException("Unknown '" + token + "' in selection formula.");
        }

        private string Value(object value)
        {
            values.Add(value);
            return "@p" + (values.Count - 1);
        }

        private static List<string> Tokenize(string text)
        {
            var list = new List<string>();
            int i = 0;
            while (i < text.Length)
            {
                char c = text[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                int start = i;
                if (c == '{')
                {
                    i = text.IndexOf('}', i);
                    if (i < 0) throw new FormatException("Unclosed '{' in selection formula.");
                    i++;
                }
                else if (c == '\'' || c == '"')
                {
                    i++;
                    while (true)
                    {
                        if (i >= text.Length) throw new FormatException("Unclosed string in selection formula.");
                        if (text[i] == c && i + 1 < text.Length && text[i + 1] == c) { i += 2; continue; }
                        if (text[i] == c) { i++; break; }
                        i++;
                    }
                }
                else if (c == '#')
                {
                    i = text.IndexOf('#', i + 1);
                    if (i < 0) throw new FormatException("Unclosed '#' in selection formula.");
                    i++;
                }
                else if (c == '<' || c == '>')
                {
                    i++;
                    if (i < text.Length && (text[i] == '=' || (c == '<' && text[i] == '>'))) i++;
                }
                else if (c == '=' || c == '(' || c == ')' || c == ',')
                {
                    i++;
                }
                else if (char.IsDigit(c) || ((c == '-' || c == '.') && i + 1 < text.Length && char.IsDigit(text[i + 1])))
                {
                    i++;
                    while (i < text.Length && (char.IsDigit(text[i]) || text[i] == '.')) i++;
                }
                else if (char.IsLetter(c) || c == '_')
                {
                    while (i < text.Length && (char.IsLetterOrDigit(text[i]) || text[i] == '_')) i++;
                }
                else
                {
                    throw new FormatException("Unexpected '" + c + "' in selection formula.");
                }
                list.Add(text.Substring(start, i - start));
            }
            return list;
        }
    }
}
