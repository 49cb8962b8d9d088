// T-SQL lexer, statement splitter and T-SQL -> PostgreSQL token rewriter of the SQL Server stand-in.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace SqlServerStandIn
{
    /// <summary>
    /// Turns T-SQL text into PostgreSQL text. SplitGo cuts a script into batches at GO lines, and
    /// Lex turns a batch into tokens. ReadSimple and ReadExpr cut statements and expressions out of
    /// that token list by advancing a shared position. Rewrite renders one statement's tokens as
    /// PostgreSQL, asking the caller's Ctx for variable literals and system-table substitutes.
    /// UnnamedColumns and Names scan the same tokens to help restore result column names, and
    /// TdsError carries a SQL Server error number and class.
    /// </summary>
    public enum TK { Word, QIdent, Str, Num, Var, Op, Hex }

    public class Tok
    {
        public TK K; public string T; public string V; public bool N;
        public string U { get { return K == TK.Word ? T.ToUpperInvariant() : null; } }
        public Tok(TK k, string t, string v) { K = k; T = t; V = v; }
        public bool Is(string upper) { return K == TK.Word && string.Equals(T, upper, StringComparison.OrdinalIgnoreCase); }
        public bool IsOp(string op) { return K == TK.Op && T == op; }
        public override string ToString() { return T; }
    }

    public static class TSql
    {
        public static List<Tok> Lex(string s)
        {
            var r = new List<Tok>();
            int i = 0, n = s.Length;
            while (i < n)
            {
                char c = s[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '-' && i + 1 < n && s[i + 1] == '-') { while (i < n && s[i] != '\n') i++; continue; }
                if (c == '/' && i + 1 < n && s[i + 1] == '*')
                {
                    int depth = 0;
                    while (i < n)
                    {
                        if (s[i] == '/' && i + 1 < n && s[i + 1] == '*') { depth++; i += 2; }
                        else if (s[i] == '*' && i + 1 < n && s[i + 1] == '/') { depth--; i += 2; if (depth == 0) break; }
                        else i++;
                    }
                    continue;
                }
                bool isN = (c == 'N' || c == 'n') && i + 1 < n && s[i + 1] == '\'';
                if (c == '\'' || isN)
                {
                    int st = i; if (isN) i++;
                    i++; var sb = new StringBuilder();
                    while (i < n)
                    {
                        if (s[i] == '\'') { if (i + 1 < n && s[i + 1] == '\'') { sb.Append('\''); i += 2; continue; } i++; break; }
                        sb.Append(s[i]); i++;
                    }
                    r.Add(new Tok(TK.Str, s.Substring(st, i - st), sb.ToString()) { N = isN });
                    continue;
                }
                if (c == '[')
                {
                    int st = i; i++; var sb = new StringBuilder();
                    while (i < n) { if (s[i] == ']') { if (i + 1 < n && s[i + 1] == ']') { sb.Append(']'); i += 2; continue; } i++; break; } sb.Append(s[i]); i++; }
                    r.Add(new Tok(TK.QIdent, s.Substring(st, i - st), sb.ToString()));
                    continue;
                }
                if (c == '"')
                {
                    int st = i; i++; var sb = new StringBuilder();
                    while (i < n) { if (s[i] == '"') { if (i + 1 < n && s[i + 1] == '"') { sb.Append('"'); i += 2; continue; } i++; break; } sb.Append(s[i]); i++; }
                    r.Add(new Tok(TK.QIdent, s.Substring(st, i - st), sb.ToString()));
                    continue;
                }
                if (c == '0' && i + 1 < n && (s[i + 1] == 'x' || s[i + 1] == 'X'))
                {
                    int st = i; i += 2; while (i < n && Uri.IsHexDigit(s[i])) i++;
                    r.Add(new Tok(TK.Hex, s.Substring(st, i - st), s.Substring(st + 2, i - st - 2)));
                    continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(s[i + 1])))
                {
                    int st = i;
                    while (i < n && char.IsDigit(s[i])) i++;
                    if (i < n && s[i] == '.') { i++; while (i < n && char.IsDigit(s[i])) i++; }
                    if (i + 1 < n && (s[i] == 'e' || s[i] == 'E') && (char.IsDigit(s[i + 1]) || ((s[i + 1] == '+' || s[i + 1] == '-') && i + 2 < n && char.IsDigit(s[i + 2]))))
                    { i += 2; while (i < n && char.IsDigit(s[i])) i++; }
                    r.Add(new Tok(TK.Num, s.Substring(st, i - st), null));
                    continue;
                }
                if (c == '@' || c == '#' || char.IsLetter(c) || c == '_')
                {
                    int st = i; i++;
                    while (i < n && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '@' || s[i] == '#' || s[i] == '$')) i++;
                    string w = s.Substring(st, i - st);
                    r.Add(new Tok(c == '@' ? TK.Var : TK.Word, w, null));
                    continue;
                }
                string two = i + 1 < n ? s.Substring(i, 2) : null;
                if (two == "<>" || two == "!=" || two == ">=" || two == "<=" || two == "!<" || two == "!>" || two == "::")
                { r.Add(new Tok(TK.Op, two == "!=" ? "<>" : two, null)); i += 2; continue; }
                r.Add(new Tok(TK.Op, c.ToString(), null)); i++;
            }
            return r;
        }

        // Batches are separated by GO lines.
        public static List<string> SplitGo(string text)
        {
            var res = new List<string>(); var sb = new StringBuilder();
            foreach (var line in text.Replace("\r\n", "\n").Split('\n'))
            {
                var t = line.Trim();
                // A GO line with a count ends the batch here, but the count is ignored, while SQL
                // Server client tools run the batch that many times.
                if (t.Equals("GO", StringComparison.OrdinalIgnoreCase) || (t.StartsWith("GO ", StringComparison.OrdinalIgnoreCase) && t.Substring(3).Trim().All(char.IsDigit)))
                { if (sb.ToString().Trim().Length > 0) res.Add(sb.ToString()); sb.Clear(); continue; }
                sb.Append(line).Append('\n');
            }
            if (sb.ToString().Trim().Length > 0) res.Add(sb.ToString());
            return res;
        }

        public static readonly HashSet<string> StartKw = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "SELECT","INSERT","UPDATE","DELETE","IF","ELSE","BEGIN","END","DECLARE","SET","RETURN","EXEC","EXECUTE","PRINT",
            "CREATE","ALTER","DROP","WHILE","GRANT","REVOKE","DENY","BACKUP","RESTORE","USE","TRUNCATE","RAISERROR","COMMIT",
            "ROLLBACK","BREAK","CONTINUE" };

        // Reads tokens of one simple statement from p (p points at its first keyword).
        public static List<Tok> ReadSimple(List<Tok> t, ref int p)
        {
            var res = new List<Tok>();
            string first = t[p].U;
            bool allowSelect = first == "INSERT", allowSet = first == "UPDATE" || first == "ALTER", allowExec = first == "INSERT";
            bool grant = first == "GRANT" || first == "REVOKE" || first == "DENY";
            res.Add(t[p]); p++;
            int depth = 0, caseDepth = 0;
            while (p < t.Count)
            {
                var k = t[p];
                if (k.IsOp("(")) depth++;
                else if (k.IsOp(")")) depth--;
                else if (depth == 0 && k.IsOp(";")) break;
                else if (k.Is("CASE")) caseDepth++;
                else if (k.Is("END") && caseDepth > 0) { caseDepth--; res.Add(k); p++; continue; }
                else if (depth == 0 && k.K == TK.Word && StartKw.Contains(k.T))
                {
                    string u = k.U; var prev = res[res.Count - 1];
                    bool cont = false;
                    if (u == "ELSE" && caseDepth > 0) cont = true;
                    else if (u == "SELECT" && (prev.Is("UNION") || prev.Is("ALL") || prev.Is("EXCEPT") || prev.Is("INTERSECT"))) cont = true;
                    else if (u == "SELECT" && allowSelect) { cont = true; allowSelect = false; allowExec = false; }
                    else if ((u == "EXEC" || u == "EXECUTE") && allowExec) { cont = true; allowSelect = false; allowExec = false; }
                    else if (u == "SET" && allowSet) { cont = true; allowSet = false; }
                    else if (grant && (u == "SELECT" || u == "INSERT" || u == "UPDATE" || u == "DELETE" || u == "EXEC" || u == "EXECUTE")) cont = true;
                    if (!cont) break;
                }
                else if (k.Is("VALUES") && depth == 0) { allowSelect = false; allowExec = false; }
                res.Add(k); p++;
            }
            return res;
        }

        // Reads an expression up to the next statement keyword (or a top-level comma when stopAtComma).
        public static List<Tok> ReadExpr(List<Tok> t, ref int p, bool stopAtComma)
        {
            var res = new List<Tok>(); int depth = 0, caseDepth = 0;
            while (p < t.Count)
            {
                var k = t[p];
                if (k.IsOp("(")) depth++;
                else if (k.IsOp(")")) { if (depth == 0) break; depth--; }
                else if (depth == 0 && (k.IsOp(";") || (stopAtComma && k.IsOp(",")))) break;
                else if (k.Is("CASE")) caseDepth++;
                else if (k.Is("END") && caseDepth > 0) { caseDepth--; res.Add(k); p++; continue; }
                else if (depth == 0 && k.K == TK.Word && StartKw.Contains(k.T) && !(k.Is("ELSE") && caseDepth > 0)) break;
                else if (depth == 0 && stopAtComma && (k.Is("OUTPUT") || k.Is("OUT"))) break;
                res.Add(k); p++;
            }
            return res;
        }

        static readonly HashSet<string> PgOnlyReserved = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "limit","offset","window","both","leading","trailing","analyse","analyze","do","array","returning","verbose","only",
            "similar","fetch","symmetric","asymmetric","variadic","placing","localtime","localtimestamp","ilike","notnull",
            "concurrently","lateral","freeze","collation","tablesample","user" };

        public static string Ident(string name)
        {
            string l = name.ToLowerInvariant();
            bool plain = l.Length > 0 && (char.IsLetter(l[0]) || l[0] == '_') && l.All(ch => (ch < 128 && char.IsLetterOrDigit(ch)) || ch == '_');
            if (plain && !PgOnlyReserved.Contains(l)) return l;
            return "\"" + l.Replace("\"", "\"\"") + "\"";
        }

        public static string Quote(string s) { return "'" + s.Replace("'", "''") + "'"; }

        // Maps a T-SQL type to the PostgreSQL type the stand-in stores it as.
        public static string MapType(string name, List<string> args)
        {
            string u = name.ToLowerInvariant();
            switch (u)
            {
                case "bit": return "boolean";
                // tinyint becomes smallint, which accepts negative values and values above 255
                // that SQL Server's tinyint refuses.
                case "tinyint": case "smallint": return "smallint";
                case "int": case "integer": return "integer";
                case "bigint": return "bigint";
                case "decimal": case "numeric":
                    return args != null && args.Count > 0 ? "numeric(" + string.Join(",", args) + ")" : "numeric(18,0)";
                case "money": return "numeric(19,4)";
                case "smallmoney": return "numeric(10,4)";
                // float(n) arguments are not looked at, so float(24) and below also become double
                // precision, while SQL Server stores those as 4-byte real.
                case "float": return "double precision";
                case "real": return "real";
                // Every date-time type becomes timestamp(3), so datetime2 loses precision beyond
                // milliseconds and datetimeoffset loses its offset, both of which SQL Server
                // keeps.
                case "datetime": case "datetime2": case "smalldatetime": case "datetimeoffset": return "timestamp(3)";
                case "date": return "date";
                case "time": return "time";
                // Length arguments are dropped and citext compares without case, so unlike SQL
                // Server a char(n) value is not padded to n and a value is not limited to the
                // declared length.
                case "char": case "nchar": case "varchar": case "nvarchar": case "text": case "ntext": case "sysname": case "xml": return "citext";
                // timestamp and rowversion come out as a plain bytea type, with nothing in MapType
                // that fills the column or changes it on each update as SQL Server does.
                case "image": case "varbinary": case "binary": case "timestamp": case "rowversion": return "bytea";
                case "uniqueidentifier": return "uuid";
                case "sql_variant": return "text";
                default: return null;
            }
        }

        public static bool IsTypeName(string w) { return MapType(w, null) != null; }

        // Reads "type[(args)]" at p; returns the PostgreSQL type.
        public static string ReadType(List<Tok> t, ref int p, out string tsqlName)
        {
            tsqlName = t[p].K == TK.QIdent ? t[p].V : t[p].T; p++;
            if (p < t.Count && t[p].Is("VARYING")) p++;
            List<string> args = null;
            if (p < t.Count && t[p].IsOp("("))
            {
                args = new List<string>(); p++;
                while (p < t.Count && !t[p].IsOp(")")) { if (!t[p].IsOp(",")) args.Add(t[p].T); p++; }
                p++;
            }
            return MapType(tsqlName, args) ?? Ident(tsqlName);
        }

        public class Ctx
        {
            public Func<string, string> VarLiteral;        // @name -> SQL literal
            public Func<string, string> ServerTable;       // sysdatabases etc. -> derived table SQL (or null)
            public string DbName, Login;
            public bool Ddl;
        }

        static readonly string[] DatePartFns = { "DATEADD", "DATEDIFF", "DATEPART", "DATENAME" };

        // Rewrites one statement's tokens into PostgreSQL text.
        public static string Rewrite(List<Tok> t, Ctx ctx)
        {
            var sb = new StringBuilder();
            var limits = new Dictionary<int, string>();
            int depth = 0;
            bool createTable = t.Count > 2 && t[0].Is("CREATE") && t[1].Is("TABLE");
            bool alterTable = t.Count > 2 && t[0].Is("ALTER") && t[1].Is("TABLE");
            Action<string> emit = s => { if (sb.Length > 0 && s != "." && sb[sb.Length - 1] != '.' && sb[sb.Length - 1] != '(' && s != ")" && s != ",") sb.Append(' '); sb.Append(s); };
            for (int i = 0; i < t.Count; i++)
            {
                var k = t[i];
                var prev = i > 0 ? t[i - 1] : null;
                var next = i + 1 < t.Count ? t[i + 1] : null;
                switch (k.K)
                {
                    case TK.Str: emit(Quote(k.V)); continue;
                    case TK.Num: emit(k.T); continue;
                    case TK.Hex: emit("'\\x" + k.V + "'::bytea"); continue;
                    case TK.Var:
                        {
                            string lit = ctx.VarLiteral != null ? ctx.VarLiteral(k.T) : null;
                            if (lit == null) throw new TdsError(137, "Must declare the scalar variable \"" + k.T + "\".");
                            emit(lit); continue;
                        }
                    case TK.Op:
                        if (k.T == "(") { depth++; emit("("); continue; }
                        if (k.T == ")")
                        {
                            string lim;
                            if (limits.TryGetValue(depth, out lim)) { emit("LIMIT " + lim); limits.Remove(depth); }
                            depth--; emit(")"); continue;
                        }
                        if (k.T == ";") continue;
                        if (k.T == "," && alterTable && depth == 0 && t.Take(i).Any(x => x.Is("ADD"))) { emit(","); emit("ADD"); continue; }
                        emit(k.T); continue;
                }
                // words and quoted identifiers
                bool word = k.K == TK.Word;
                string u = word ? k.U : null;
                // dbo. / master.dbo. / master.. prefixes
                if (next != null && next.IsOp("."))
                {
                    string nm = (k.K == TK.QIdent ? k.V : k.T).ToLowerInvariant();
                    if (nm == "dbo") { i++; continue; }
                    if (nm == "information_schema") { emit("_tsql_is"); continue; }
                    if (i + 2 < t.Count && t[i + 2].IsOp(".")) { i += 2; continue; }          // db..name
                    if (i + 3 < t.Count && (t[i + 2].Is("dbo") || (t[i + 2].K == TK.QIdent && t[i + 2].V.Equals("dbo", StringComparison.OrdinalIgnoreCase))) && t[i + 3].IsOp(".")) { i += 3; continue; }
                    if (nm == "sys" && i + 2 < t.Count && ctx.ServerTable != null)
                    {
                        var st = ctx.ServerTable("sys." + (t[i + 2].K == TK.QIdent ? t[i + 2].V : t[i + 2].T).ToLowerInvariant());
                        if (st != null) { emit(st); i += 2; EmitAliasFor(t, ref i, sb, emit, (t[i].K == TK.QIdent ? t[i].V : t[i].T)); continue; }
                    }
                }
                if (word && ctx.ServerTable != null && (TailIs(sb, "FROM") || TailIs(sb, "JOIN")))
                {
                    var st = ctx.ServerTable(k.T.ToLowerInvariant());
                    if (st != null) { emit(st); EmitAliasFor(t, ref i, sb, emit, k.T); continue; }
                }
                if (word)
                {
                    if (u == "TOP" && prev != null && (prev.Is("SELECT") || prev.Is("DISTINCT") || prev.Is("ALL")))
                    {
                        int j = i + 1; string n;
                        if (t[j].IsOp("(")) { var inner = new List<Tok>(); j++; int d = 1; while (j < t.Count) { if (t[j].IsOp("(")) d++; if (t[j].IsOp(")") && --d == 0) break; inner.Add(t[j]); j++; } n = "(" + Rewrite(inner, ctx) + ")"; }
                        else n = t[j].K == TK.Var ? ctx.VarLiteral(t[j].T) : t[j].T;
                        i = j;
                        // TOP ... PERCENT records no limit at all, so every row comes back where
                        // SQL Server returns only that share of the rows.
                        if (i + 1 < t.Count && t[i + 1].Is("PERCENT")) { i++; continue; }
                        // WITH TIES is skipped and a plain LIMIT is applied, so rows tied with the
                        // last one are cut off, while SQL Server includes them.
                        if (i + 2 < t.Count && t[i + 1].Is("WITH") && t[i + 2].Is("TIES")) i += 2;
                        limits[depth] = n; continue;
                    }
                    if (next != null && next.IsOp("("))
                    {
                        if (u == "ISNULL") { emit("_isnull"); continue; }
                        if (u == "CHAR" && !(prev != null && (prev.Is("AS") || prev.K == TK.Word && !IsExprKeyword(prev) || prev.K == TK.QIdent))) { emit("chr"); continue; }
                        if (u == "NCHAR" && !(prev != null && (prev.Is("AS") || prev.K == TK.Word && !IsExprKeyword(prev) || prev.K == TK.QIdent))) { emit("chr"); continue; }
                        if (DatePartFns.Contains(u) && i + 3 < t.Count && t[i + 2].K == TK.Word && t[i + 3].IsOp(","))
                        { emit(u.ToLowerInvariant()); emit("("); emit(Quote(t[i + 2].T.ToLowerInvariant())); i += 2; depth++; continue; }
                        if (u == "DB_NAME" && i + 2 < t.Count && t[i + 2].IsOp(")")) { emit(Quote(ctx.DbName) + "::citext"); i += 2; continue; }
                        if ((u == "SUSER_SNAME" || u == "SUSER_NAME" || u == "USER_NAME" || u == "HOST_NAME" || u == "APP_NAME") && i + 2 < t.Count && t[i + 2].IsOp(")"))
                        { emit(Quote(u == "USER_NAME" ? "dbo" : u == "HOST_NAME" ? Environment.MachineName : u == "APP_NAME" ? "" : ctx.Login) + "::citext"); i += 2; continue; }
                        if (u == "GETDATE" || u == "CURRENT_TIMESTAMP") { emit("getdate"); continue; }
                        if (u == "NEWID") { emit("gen_random_uuid"); continue; }
                    }
                    if (u == "IDENTITY" && (createTable || alterTable))
                    {
                        // IDENTITY(seed, increment) arguments are skipped, so numbering starts at
                        // 1 with step 1 whatever they say. GENERATED BY DEFAULT also accepts
                        // explicit values that SQL Server refuses unless IDENTITY_INSERT is on.
                        if (next != null && next.IsOp("(")) { int j = i + 1; while (j < t.Count && !t[j].IsOp(")")) j++; i = j; }
                        emit("GENERATED BY DEFAULT AS IDENTITY"); continue;
                    }
                    if (u == "CLUSTERED" || u == "NONCLUSTERED") continue;
                    if ((u == "ON" || u == "TEXTIMAGE_ON") && next != null && (next.Is("PRIMARY") || (next.K == TK.QIdent && next.V.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase))) && (createTable || alterTable || t[0].Is("CREATE")))
                    { i++; continue; }
                    if (u == "WITH" && (createTable || alterTable) && next != null && (next.IsOp("(") || next.Is("CHECK") || next.Is("NOCHECK")))
                    {
                        if (next.IsOp("(")) { int j = i + 1, d = 0; do { if (t[j].IsOp("(")) d++; if (t[j].IsOp(")")) d--; j++; } while (j < t.Count && d > 0); i = j - 1; }
                        else i++;
                        continue;
                    }
                    if ((u == "ASC" || u == "DESC") && (createTable || alterTable)) continue;
                    if (u == "AS" && next != null && (next.K == TK.Word || next.K == TK.QIdent) && IsTypeName(next.K == TK.QIdent ? next.V : next.T) && IsInCast(t, i))
                    {
                        int j = i + 1; string tn; var pg = ReadType(t, ref j, out tn); emit("AS"); emit(pg); i = j - 1; continue;
                    }
                    if (u == "SYSNAME") { emit("citext"); continue; }
                }
                // column type in CREATE TABLE / ALTER TABLE ADD
                if ((createTable || alterTable) && depth >= (createTable ? 1 : 0) && prev != null && (prev.K == TK.Word || prev.K == TK.QIdent) && !IsExprKeyword(prev)
                    && (k.K == TK.Word || k.K == TK.QIdent) && IsTypeName(k.K == TK.QIdent ? k.V : k.T) && IsColumnDefStart(t, i - 1))
                {
                    int j = i; string tn; var pg = ReadType(t, ref j, out tn); emit(pg); i = j - 1; continue;
                }
                if (k.K == TK.QIdent) { emit(Ident(k.V)); continue; }
                if (word && k.T.StartsWith("#")) { emit(Ident("tmp_" + k.T.TrimStart('#'))); continue; }
                emit(word && PgOnlyReserved.Contains(k.T) ? Ident(k.T) : k.T);
            }
            string l0;
            if (limits.TryGetValue(0, out l0)) emit("LIMIT " + l0);
            return sb.ToString();
        }

        static bool TailIs(StringBuilder sb, string w)
        {
            if (sb.Length < w.Length) return false;
            string tail = sb.ToString(sb.Length - w.Length, w.Length);
            return tail.Equals(w, StringComparison.OrdinalIgnoreCase) && (sb.Length == w.Length || sb[sb.Length - w.Length - 1] == ' ');
        }

        static void EmitAliasFor(List<Tok> t, ref int i, StringBuilder sb, Action<string> emit, string name)
        {
            var nx = i + 1 < t.Count ? t[i + 1] : null;
            bool hasAlias = nx != null && (nx.Is("AS") || (nx.K == TK.QIdent) || (nx.K == TK.Word && !IsClauseKeyword(nx)));
            if (!hasAlias) emit(Ident(name));
        }

        static readonly HashSet<string> ClauseKw = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "WHERE","ORDER","GROUP","HAVING","JOIN","INNER","LEFT","RIGHT","FULL","CROSS","ON","UNION","EXCEPT","INTERSECT","WITH","OPTION","FOR" };
        static bool IsClauseKeyword(Tok k) { return ClauseKw.Contains(k.T) || StartKw.Contains(k.T); }

        static readonly HashSet<string> ExprKw = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "SELECT","WHERE","AND","OR","NOT","THEN","ELSE","WHEN","RETURN","LIKE","IN","ON","SET","VALUES","BY","DISTINCT","TOP","IS","NULL","DEFAULT","CHECK","CASE","BETWEEN","EXISTS","PRINT","IF","WHILE","HAVING" };
        public static bool IsExprKeyword(Tok k) { return k.K == TK.Word && ExprKw.Contains(k.T); }

        static bool IsInCast(List<Tok> t, int asIdx)
        {
            int d = 0;
            for (int j = asIdx - 1; j >= 0; j--)
            {
                if (t[j].IsOp(")")) d++;
                else if (t[j].IsOp("(")) { if (d == 0) return j > 0 && (t[j - 1].Is("CAST") || t[j - 1].Is("TRY_CAST")); d--; }
            }
            return false;
        }

        // True when t[nameIdx] is a column name at the start of a column definition (after "(" or "," or ADD).
        static bool IsColumnDefStart(List<Tok> t, int nameIdx)
        {
            if (nameIdx <= 0) return false;
            var p = t[nameIdx - 1];
            return p.IsOp("(") || p.IsOp(",") || p.Is("ADD") || p.Is("COLUMN");
        }

        // Positions of SELECT-list items without a name (SQL Server names them ""); null when "*" makes positions unknown.
        public static HashSet<int> UnnamedColumns(List<Tok> t)
        {
            if (t.Count < 2 || !t[0].Is("SELECT")) return null;
            int p = 1;
            if (t[p].Is("DISTINCT") || t[p].Is("ALL")) p++;
            if (p < t.Count && t[p].Is("TOP")) { p += t[p + 1].IsOp("(") ? 4 : 2; if (p < t.Count && t[p].Is("PERCENT")) p++; }
            var res = new HashSet<int>(); var item = new List<Tok>(); int d = 0, idx = 0;
            for (; p <= t.Count; p++)
            {
                var k = p < t.Count ? t[p] : null;
                bool end = k == null || (d == 0 && (k.Is("FROM") || k.Is("WHERE") || k.Is("ORDER") || k.Is("GROUP") || k.Is("UNION") || k.Is("INTO") || k.IsOp(";")));
                if (end || (d == 0 && k.IsOp(",")))
                {
                    if (item.Count == 0) return null;
                    if (item.Any(x => x.IsOp("*")) && (item.Count == 1 || item[item.Count - 2].IsOp("."))) return null;
                    var last = item[item.Count - 1]; var prev = item.Count > 1 ? item[item.Count - 2] : null;
                    bool named = (last.K == TK.Word || last.K == TK.QIdent) && (prev == null || prev.IsOp(".") || prev.Is("AS") || prev.IsOp(")") || prev.K == TK.Word || prev.K == TK.QIdent || prev.K == TK.Str || prev.K == TK.Num)
                        && !(last.Is("NULL") && prev == null) && !last.Is("END");
                    if (last.K == TK.Str && prev != null && prev.Is("AS")) named = true;
                    if (!named) res.Add(idx);
                    idx++; item.Clear();
                    if (end) break;
                    continue;
                }
                if (k.IsOp("(")) d++; else if (k.IsOp(")")) d--;
                item.Add(k);
            }
            return res;
        }

        static readonly HashSet<string> NotNames = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            "SELECT","FROM","WHERE","AND","OR","NOT","NULL","IS","IN","AS","ON","JOIN","INNER","LEFT","RIGHT","OUTER","FULL","CROSS",
            "ORDER","BY","GROUP","HAVING","DISTINCT","TOP","UNION","ALL","CASE","WHEN","THEN","ELSE","END","EXISTS","LIKE","BETWEEN",
            "CREATE","TABLE","VIEW","PROCEDURE","PROC","PRIMARY","KEY","FOREIGN","REFERENCES","DEFAULT","CONSTRAINT","IDENTITY",
            "CLUSTERED","NONCLUSTERED","ASC","DESC","INSERT","INTO","VALUES","UPDATE","SET","DELETE","CAST","CONVERT","COUNT","SUM",
            "MAX","MIN","AVG","LEN","LTRIM","RTRIM","ISNULL","COALESCE","GETDATE","DATEADD","DATEDIFF","CHAR","UPPER","LOWER",
            "SUBSTRING","DBO","UNIQUE","CHECK","WITH","GO","BEGIN","IF","RETURN","DECLARE","OUTPUT","OUT","EXEC","EXECUTE","ALTER",
            "DROP","ADD","COLUMN","INDEX","ON","PERCENT","NOCOUNT","OFF" };

        // Identifiers (with their casing) named in a statement, for restoring result column names.
        public static IEnumerable<string> Names(List<Tok> t)
        {
            foreach (var k in t)
            {
                if (k.K == TK.QIdent) yield return k.V;
                else if (k.K == TK.Word && !NotNames.Contains(k.T) && !IsTypeName(k.T) && !k.T.StartsWith("#")) yield return k.T;
            }
        }
    }

    public class TdsError : Exception
    {
        public int Number; public byte Class;
        public TdsError(int number, string msg, byte cls = 16) : base(msg) { Number = number; Class = cls; }
    }
}
