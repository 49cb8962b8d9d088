// One client connection of the SQL Server stand-in: login, SQL batches, RPC, and the T-SQL interpreter
// (control flow, variables and stored procedures run here; every query goes to PostgreSQL).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text;
using Npgsql;

namespace SqlServerStandIn
{
    public class Var { public string Name; public string Type; public object Value; public TypeInfo Ti; public bool Output; }

    public class Scope
    {
        public Dictionary<string, Var> Vars = new Dictionary<string, Var>(StringComparer.OrdinalIgnoreCase);
        public int? Return; public bool InProc; public string ProcName;
    }

    public class Stmt
    {
        public string Kind; public List<Tok> Toks; public List<Tok> Cond; public Stmt Then, Else; public List<Stmt> Body;
        public List<Tuple<string, string, List<Tok>>> Decls; public string Name;
        public List<Tuple<string, List<Tok>, bool>> Args; public string RcVar;
    }

    enum Flow { Normal, Return, Break, Continue }

    public class Session
    {
        readonly Server srv; readonly TcpClient client; TdsStream ts;
        string login, loginDb, db; NpgsqlConnection pg; bool inTran; bool xactAbort; bool noCount; long rowCount; int spid;
        static int nextSpid = 51;
        TokenWriter tw; bool inRpc; List<Tok> curToks; System.Threading.Timer watcher;

        public Session(Server s, TcpClient c) { srv = s; client = c; spid = System.Threading.Interlocked.Increment(ref nextSpid); }

        public static void Log(string s) { Console.Error.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") + " " + s); }

        public void Run()
        {
            try
            {
                client.NoDelay = true;
                ts = new TdsStream(client.GetStream());
                watcher = new System.Threading.Timer(Watch, null, 250, 250);
                while (true)
                {
                    var m = ts.Read();
                    if ((m.Status & 0x08) != 0 && login != null) Reset();
                    tw = new TokenWriter();
                    switch (m.Type)
                    {
                        case 0x12: ts.Write(0x04, PreLogin()); continue;
                        case 0x10: Login(m.Data); break;
                        case 0x01: Batch(m.Data); break;
                        case 0x03: Rpc(m.Data); break;
                        case 0x06: tw.Done(0xFD, 0x20, 0, 0); break;
                        case 0x0E: Tm(m.Data); break;
                        default: tw.Message(true, 4002, 1, 16, "The incoming tabular data stream (TDS) protocol stream is incorrect.", srv.MachineName, "", 0); tw.Done(0xFD, 2, 0, 0); break;
                    }
                    running = null;
                    ClosePgIfIdle();
                    ts.Write(0x04, tw.ToArray());
                }
            }
            catch (EndOfStreamException) { }
            catch (IOException) { }
            catch (Exception e) { Log("session error: " + e); }
            finally { if (watcher != null) watcher.Dispose(); try { if (pg != null) pg.Dispose(); } catch { } client.Close(); }
        }

        void Reset() { db = loginDb; noCount = false; xactAbort = false; if (inTran) { try { Pg("ROLLBACK"); } catch { } inTran = false; } }

        byte[] PreLogin()
        {
            var w = new BinaryWriter(new MemoryStream());
            byte[][] vals = { new byte[] { 10, 0, 0x06, 0x40, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[0], new byte[] { 0 } };
            int off = vals.Length * 5 + 1;
            for (int i = 0; i < vals.Length; i++)
            {
                w.Write((byte)i); w.Write((byte)(off >> 8)); w.Write((byte)off); w.Write((byte)(vals[i].Length >> 8)); w.Write((byte)vals[i].Length);
                off += vals[i].Length;
            }
            w.Write((byte)0xFF);
            foreach (var v in vals) w.Write(v);
            return ((MemoryStream)w.BaseStream).ToArray();
        }

        static string LStr(byte[] d, int pos)
        {
            int off = BitConverter.ToUInt16(d, pos), len = BitConverter.ToUInt16(d, pos + 2);
            return len == 0 ? "" : Encoding.Unicode.GetString(d, off, len * 2);
        }

        void Login(byte[] d)
        {
            int packetSize = BitConverter.ToInt32(d, 8);
            byte flags3 = d[27];
            string user = LStr(d, 40), database = LStr(d, 68);
            int poff = BitConverter.ToUInt16(d, 44), plen = BitConverter.ToUInt16(d, 46);
            var pw = new byte[plen * 2];
            for (int i = 0; i < pw.Length; i++) { byte b = (byte)(d[poff + i] ^ 0xA5); pw[i] = (byte)((b << 4) | (b >> 4)); }
            string password = Encoding.Unicode.GetString(pw);
            if (user == "") user = "sa";   // integrated login: the login cannot be checked, take the administrator
            var le = srv.FindLogin(user);
            if (le == null || (le.Password != null && le.Password != password))
            {
                tw.Message(true, 18456, 1, 14, "Login failed for user '" + user + "'.", srv.MachineName, "", 1);
                tw.Done(0xFD, 2, 0, 0); return;
            }
            if (database == "") database = le.DefDb ?? "master";
            var de = srv.FindDb(database);
            if (de == null)
            {
                tw.Message(true, 4060, 1, 11, "Cannot open database \"" + database + "\" requested by the login. The login failed.", srv.MachineName, "", 1);
                tw.Done(0xFD, 2, 0, 0); return;
            }
            login = le.Name; db = loginDb = de.Name;
            if (packetSize >= 512 && packetSize <= 32767) ts.PacketSize = packetSize;
            tw.EnvChange(1, db, "master");
            tw.Message(false, 5701, 2, 0, "Changed database context to '" + db + "'.", srv.MachineName, "", 1);
            tw.EnvCollation();
            tw.EnvChange(2, "us_english", "");
            tw.LoginAck("Microsoft SQL Server");
            tw.EnvChange(4, ts.PacketSize.ToString(), "4096");
            if ((flags3 & 0x10) != 0) { tw.W.Write((byte)0xAE); tw.W.Write((byte)0xFF); }   // FEATUREEXTACK: no feature taken
            tw.Done(0xFD, 0, 0, 0);
        }

        static int SkipHeaders(byte[] d)
        {
            if (d.Length >= 4) { int total = BitConverter.ToInt32(d, 0); if (total >= 4 && total <= d.Length && total < 1024) return total; }
            return 0;
        }

        void Batch(byte[] d)
        {
            int off = SkipHeaders(d);
            string sql = Encoding.Unicode.GetString(d, off, d.Length - off);
            var sc = new Scope();
            foreach (var b in TSql.SplitGo(sql))
            {
                try { RunBatch(b, sc); }
                catch (TdsError e) { Error(e, 0xFD); }
                catch (OperationCanceledException) { Error(new TdsError(3617, "cancelled"), 0xFD); break; }
                catch (Exception e) when (!(e is IOException)) { Log("batch failed: " + e + "\n    in: " + b); Error(new TdsError(50000, e.Message), 0xFD); }
            }
            tw.FinishBatch();
        }

        // Transaction manager requests (SqlConnection.BeginTransaction, SqlTransaction.Commit/Rollback):
        // 5 begins, 7 commits, 8 rolls back the session's transaction; others are only acknowledged.
        void Tm(byte[] d)
        {
            int type = BitConverter.ToUInt16(d, SkipHeaders(d));
            if (type == 5 && !inTran) { Pg("BEGIN"); inTran = true; }
            else if ((type == 7 || type == 8) && inTran) { Pg(type == 7 ? "COMMIT" : "ROLLBACK"); inTran = false; }
            tw.Done(0xFD, 0, 0, 0);
        }

        void Error(TdsError e, byte doneToken)
        {
            if (e.Number == 3617) { tw.Done(doneToken, 0, 0, 0); return; }   // cancelled by an attention: its own reply acknowledges it
            tw.Message(true, e.Number, 1, e.Class, e.Message, srv.MachineName, "", 1);
            tw.Done(doneToken, (ushort)(doneToken == 0xFE ? 0x02 : 0x03), 0, 0);   // an RPC's DONEPROC ends its reply: no DONE_MORE
        }

        // ---------------- RPC ----------------
        void Rpc(byte[] d)
        {
            var r = new BinaryReader(new MemoryStream(d));
            r.BaseStream.Position = SkipHeaders(d);
            while (r.BaseStream.Position < d.Length)
            {
                string name; int nameLen = r.ReadUInt16();
                if (nameLen == 0xFFFF)
                {
                    int id = r.ReadUInt16();
                    name = id == 10 ? "sp_executesql" : id == 13 ? "sp_prepexec" : id == 12 ? "sp_execute" : id == 11 ? "sp_prepare" : id == 15 ? "sp_unprepare" : "proc#" + id;
                }
                else name = Encoding.Unicode.GetString(r.ReadBytes(nameLen * 2));
                r.ReadUInt16();
                var ps = new List<Var>();
                while (r.BaseStream.Position < d.Length)
                {
                    byte peek = d[r.BaseStream.Position];
                    if (peek == 0x80 || peek == 0xFF || peek == 0xFE) { r.ReadByte(); break; }
                    string pn = TypeInfo.ReadBVarChar(r); byte status = r.ReadByte();
                    var ti = TypeInfo.Read(r); object v = ti.ReadValue(r);
                    ps.Add(new Var { Name = pn, Value = v, Ti = ti, Output = (status & 1) != 0 });
                }
                RpcOne(name, ps);
            }
        }

        void RpcOne(string name, List<Var> ps)
        {
            bool saveNc = noCount; inRpc = true;
            try
            {
                int ret = 0; List<Var> outs;
                if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
                {
                    var sc = new Scope { InProc = true };
                    string stmt = ps.Count > 0 ? Convert.ToString(ps[0].Value) : "";
                    if (ps.Count > 1) DeclareParams(Convert.ToString(ps[1].Value), sc);
                    foreach (var p in ps.Skip(2))
                    {
                        Var v;
                        if (!sc.Vars.TryGetValue(p.Name, out v)) throw new TdsError(8145, p.Name + " is not a parameter for procedure sp_executesql.");
                        v.Value = Coerce(p.Value, v.Type); v.Ti = p.Ti; v.Output = p.Output;
                    }
                    RunBatch(stmt, sc);
                    outs = ps.Skip(2).Where(p => p.Output).Select(p => { var v = sc.Vars[p.Name]; return new Var { Name = p.Name, Ti = p.Ti, Value = v.Value }; }).ToList();
                }
                else
                {
                    var args = ps.Select(p => new Var { Name = p.Name, Value = p.Value, Ti = p.Ti, Output = p.Output }).ToList();
                    ret = ExecProc(name, args);
                    outs = args.Where(a => a.Output).ToList();
                }
                tw.ReturnStatus(ret);
                ushort ord = 0;
                foreach (var o in outs) { var ti = TypeInfo.ForOutput(o.Ti); tw.ReturnValue(ord++, o.Name, ti, o.Value); }
                tw.Done(0xFE, 0, 0, 0);
            }
            catch (TdsError e) { Error(e, 0xFE); }
            catch (OperationCanceledException) { Error(new TdsError(3617, "cancelled"), 0xFE); }
            catch (Exception e) when (!(e is IOException)) { Log("rpc failed: " + e); Error(new TdsError(50000, e.Message), 0xFE); }
            finally { noCount = saveNc; inRpc = false; }
        }

        void DeclareParams(string decl, Scope sc)
        {
            var t = TSql.Lex(decl); int p = 0;
            while (p < t.Count)
            {
                if (t[p].K != TK.Var) { p++; continue; }
                string n = t[p].T; p++;
                if (p < t.Count && t[p].Is("AS")) p++;
                string tn; TSql.ReadType(t, ref p, out tn);
                sc.Vars[n] = new Var { Name = n, Type = tn };
                while (p < t.Count && !t[p].IsOp(",")) p++;
            }
        }

        // ---------------- PostgreSQL ----------------
        NpgsqlConnection Conn()
        {
            if (pg != null && pg.State != System.Data.ConnectionState.Open) { try { pg.Dispose(); } catch { } pg = null; }
            if (pg == null) pg = srv.Open(Server.PgName(db));
            return pg;
        }
        // The running command; an attention packet arriving meanwhile (or the client going away) cancels it.
        volatile NpgsqlCommand running;
        NpgsqlCommand Cmd(string sql) { var c = new NpgsqlCommand(sql, Conn()); running = c; return c; }
        void Watch(object state)
        {
            var c = running;
            try { if (c != null && (client.Available > 0 || client.Client.Poll(0, SelectMode.SelectRead))) { running = null; c.Cancel(); } } catch { }
        }

        void ClosePgIfIdle() { if (pg != null && !inTran) { pg.Dispose(); pg = null; } }

        void Pg(string sql) { using (var c = Cmd(sql)) c.ExecuteNonQuery(); }

        TdsError Map(PostgresException e, string pgSql)
        {
            string m = e.MessageText; string q = Between(m, "\"", "\"");
            if (curToks != null) q = TSql.Names(curToks).FirstOrDefault(x => x.ToLowerInvariant() == q) ?? q;
            Log("ERROR " + e.SqlState + " " + m + "\n    in: " + pgSql);
            // Any PostgreSQL error ends an open transaction here, unlike SQL Server, where without
            // XACT_ABORT a statement-level error such as a duplicate key leaves the transaction
            // open for the client to commit or roll back.
            if (inTran) { try { Pg("ROLLBACK"); } catch { } inTran = false; }
            switch (e.SqlState)
            {
                case "42P01": return new TdsError(208, "Invalid object name '" + q + "'.");
                case "42703": return new TdsError(207, "Invalid column name '" + q + "'.");
                case "42P07": case "42710": case "42723": return new TdsError(2714, "There is already an object named '" + q + "' in the database.");
                case "23505": return new TdsError(2627, "Violation of PRIMARY KEY constraint '" + (e.ConstraintName ?? q) + "'. Cannot insert duplicate key in object '" + e.TableName + "'. " + e.Detail);
                case "23503": return new TdsError(547, "The statement conflicted with the FOREIGN KEY constraint \"" + e.ConstraintName + "\". " + e.Detail);
                case "23502": return new TdsError(515, "Cannot insert the value NULL into column '" + e.ColumnName + "', table '" + e.TableName + "'; column does not allow nulls.");
                case "22P02": case "22007": case "22008": case "22003": return new TdsError(245, "Conversion failed: " + m);
                case "22012": return new TdsError(8134, "Divide by zero error encountered.");
                case "57014": return new TdsError(3617, "Operation cancelled by user.");
                case "42601": return new TdsError(102, "Incorrect syntax: " + m);
                case "42883": return new TdsError(195, m);
                default: return new TdsError(50000, m);
            }
        }
        static string Between(string s, string a, string b)
        {
            int i = s.IndexOf(a); if (i < 0) return s; int j = s.IndexOf(b, i + 1); return j < 0 ? s : s.Substring(i + 1, j - i - 1);
        }

        TSql.Ctx Ctx(Scope sc) { return new TSql.Ctx { VarLiteral = n => VarLiteral(n, sc), ServerTable = srv.ServerTable, DbName = db, Login = login }; }

        string VarLiteral(string n, Scope sc)
        {
            Var v;
            if (sc.Vars.TryGetValue(n, out v)) return Literal(v.Value);
            switch (n.ToUpperInvariant())
            {
                case "@@ROWCOUNT": return rowCount.ToString();
                // @@ERROR and @@FETCH_STATUS always read 0 here and @@TRANCOUNT reads only 0 or 1.
                // In SQL Server, @@ERROR holds the last statement's error number, @@FETCH_STATUS
                // the result of the last cursor fetch and @@TRANCOUNT the depth of nested
                // transactions.
                case "@@ERROR": case "@@TRANCOUNT": case "@@FETCH_STATUS": return inTran && n.ToUpperInvariant() == "@@TRANCOUNT" ? "1" : "0";
                case "@@IDENTITY": return "scope_identity()";
                case "@@SPID": return spid.ToString();
                case "@@SERVERNAME": return TSql.Quote(srv.MachineName + "\\" + srv.Instance);
                case "@@SERVICENAME": return TSql.Quote(srv.Instance);
                case "@@VERSION": return TSql.Quote("Microsoft SQL Server 2008 (10.0.1600) - stand-in over PostgreSQL");
                case "@@LANGUAGE": return "'us_english'";
            }
            return null;
        }

        public static string Literal(object v)
        {
            if (v == null || v is DBNull) return "NULL";
            if (v is bool) return (bool)v ? "'1'" : "'0'";
            if (v is string) return TSql.Quote((string)v);
            if (v is DateTime) return "timestamp '" + ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture) + "'";
            if (v is byte[]) return "'\\x" + BitConverter.ToString((byte[])v).Replace("-", "") + "'::bytea";
            if (v is Guid) return "'" + v + "'";
            if (v is TimeSpan) return "'" + v + "'";
            string s = Convert.ToString(v, CultureInfo.InvariantCulture);
            if (v is double || v is float) s = ((IFormattable)v).ToString("R", CultureInfo.InvariantCulture);
            return s.StartsWith("-") ? "(" + s + ")" : s;
        }

        public static object Coerce(object v, string type)
        {
            if (v == null || v is DBNull || type == null) return v is DBNull ? null : v;
            string t = type.ToLowerInvariant();
            var ci = CultureInfo.InvariantCulture;
            try
            {
                switch (t)
                {
                    case "int": case "integer": case "smallint": case "tinyint":
                        if (v is string) return (int)decimal.Parse(((string)v).Trim(), ci);
                        if (v is bool) return (bool)v ? 1 : 0;
                        return Convert.ToInt32(v is double || v is decimal ? Math.Truncate(Convert.ToDecimal(v)) : v, ci);
                    case "bigint": return v is string ? long.Parse(((string)v).Trim(), ci) : Convert.ToInt64(v, ci);
                    case "bit": if (v is string) { var s = ((string)v).Trim(); return s == "1" || s.Equals("true", StringComparison.OrdinalIgnoreCase); } return v is bool ? v : Convert.ToDecimal(v, ci) != 0;
                    case "decimal": case "numeric": case "money": case "smallmoney": return v is string ? decimal.Parse(((string)v).Trim(), ci) : Convert.ToDecimal(v is bool ? ((bool)v ? 1 : 0) : v, ci);
                    case "float": case "real": return Convert.ToDouble(v, ci);
                    case "datetime": case "smalldatetime": case "date": case "datetime2": return v is DateTime ? v : Convert.ToDateTime(v, ci);
                    case "char": case "nchar": case "varchar": case "nvarchar": case "text": case "ntext": case "sysname": return TypeInfo.ToStr(v);
                }
            }
            catch (FormatException) { throw new TdsError(245, "Conversion failed when converting the value '" + v + "' to data type " + t + "."); }
            return v;
        }

        // ---------------- interpreter ----------------
        public void RunBatch(string sql, Scope sc)
        {
            var toks = TSql.Lex(sql);
            // CREATE PROCEDURE / VIEW keep the batch's own text.
            if (toks.Count > 2 && (toks[0].Is("CREATE") || toks[0].Is("ALTER")) && (toks[1].Is("PROCEDURE") || toks[1].Is("PROC")))
            { StoreProc(toks, sql); return; }
            var list = new List<Stmt>(); int p = 0;
            while (p < toks.Count) { var s = Parse(toks, ref p); if (s != null) list.Add(s); }
            foreach (var s in list)
            {
                bool tran = inTran;
                try { if (Exec(s, sc) == Flow.Return) break; }
                // A constraint violation ends only its statement and the batch runs on, as in SQL Server
                // without XACT_ABORT; in a transaction (which Map has rolled back) it ends the batch.
                catch (TdsError e) when (!tran && !xactAbort && (e.Number == 2627 || e.Number == 547 || e.Number == 515))
                { Error(e, inRpc ? (byte)0xFF : (byte)0xFD); }
            }
        }

        Stmt Parse(List<Tok> t, ref int p)
        {
            var k = t[p];
            if (k.IsOp(";")) { p++; return null; }
            string u = k.U;
            switch (u)
            {
                case "BEGIN":
                    if (p + 1 < t.Count && (t[p + 1].Is("TRAN") || t[p + 1].Is("TRANSACTION")))
                    { p += 2; if (p < t.Count && t[p].K == TK.Word && !TSql.StartKw.Contains(t[p].T)) p++; return new Stmt { Kind = "BEGINTRAN" }; }
                    {
                        p++; var body = new List<Stmt>();
                        while (p < t.Count && !t[p].Is("END")) { var s = Parse(t, ref p); if (s != null) body.Add(s); }
                        p++; return new Stmt { Kind = "BLOCK", Body = body };
                    }
                case "IF": case "WHILE":
                    {
                        p++; var cond = TSql.ReadExpr(t, ref p, false);
                        var st = new Stmt { Kind = u, Cond = cond };
                        st.Then = ParseOne(t, ref p);
                        int q = p; while (q < t.Count && t[q].IsOp(";")) q++;
                        if (u == "IF" && q < t.Count && t[q].Is("ELSE")) { p = q + 1; st.Else = ParseOne(t, ref p); }
                        return st;
                    }
                case "DECLARE":
                    {
                        p++; var st = new Stmt { Kind = "DECLARE", Decls = new List<Tuple<string, string, List<Tok>>>() };
                        while (p < t.Count && t[p].K == TK.Var)
                        {
                            string n = t[p].T; p++;
                            if (t[p].Is("AS")) p++;
                            string tn; TSql.ReadType(t, ref p, out tn);
                            List<Tok> init = null;
                            if (p < t.Count && t[p].IsOp("=")) { p++; init = TSql.ReadExpr(t, ref p, true); }
                            st.Decls.Add(Tuple.Create(n, tn, init));
                            if (p < t.Count && t[p].IsOp(",")) p++; else break;
                        }
                        return st;
                    }
                case "SET":
                    if (p + 1 < t.Count && t[p + 1].K == TK.Var)
                    {
                        string n = t[p + 1].T; p += 2;
                        string op = t[p].T; p++;
                        var e = TSql.ReadExpr(t, ref p, false);
                        if (op != "=") { e.Insert(0, new Tok(TK.Op, op, null)); e.Insert(0, new Tok(TK.Var, n, null)); }
                        return new Stmt { Kind = "SETVAR", Name = n, Toks = e };
                    }
                    return new Stmt { Kind = "SQL", Toks = TSql.ReadSimple(t, ref p) };
                case "RETURN":
                    {
                        p++; List<Tok> e = null;
                        if (p < t.Count && !t[p].IsOp(";") && !(t[p].K == TK.Word && TSql.StartKw.Contains(t[p].T))) e = TSql.ReadExpr(t, ref p, false);
                        return new Stmt { Kind = "RETURN", Toks = e };
                    }
                case "BREAK": p++; return new Stmt { Kind = "BREAK" };
                case "CONTINUE": p++; return new Stmt { Kind = "CONTINUE" };
                case "EXEC": case "EXECUTE":
                    {
                        p++;
                        if (p < t.Count && t[p].IsOp("(")) { p++; var e = TSql.ReadExpr(t, ref p, false); p++; return new Stmt { Kind = "EXECSTR", Toks = e }; }
                        var st = new Stmt { Kind = "EXEC", Args = new List<Tuple<string, List<Tok>, bool>>() };
                        if (t[p].K == TK.Var && p + 1 < t.Count && t[p + 1].IsOp("=")) { st.RcVar = t[p].T; p += 2; }
                        string name = t[p].K == TK.QIdent ? t[p].V : t[p].T; p++;
                        while (p + 1 < t.Count && t[p].IsOp(".")) { name = t[p + 1].K == TK.QIdent ? t[p + 1].V : t[p + 1].T; p += 2; }
                        st.Name = name;
                        while (p < t.Count && !t[p].IsOp(";") && !(t[p].K == TK.Word && TSql.StartKw.Contains(t[p].T)))
                        {
                            string pn = null;
                            if (t[p].K == TK.Var && p + 1 < t.Count && t[p + 1].IsOp("=")) { pn = t[p].T; p += 2; }
                            var e = TSql.ReadExpr(t, ref p, true);
                            bool outp = false;
                            if (p < t.Count && (t[p].Is("OUTPUT") || t[p].Is("OUT"))) { outp = true; p++; }
                            st.Args.Add(Tuple.Create(pn, e, outp));
                            if (p < t.Count && t[p].IsOp(",")) p++; else break;
                        }
                        return st;
                    }
                case "CREATE": case "ALTER":
                    if (p + 1 < t.Count && (t[p + 1].Is("VIEW") || t[p + 1].Is("FUNCTION") || t[p + 1].Is("TRIGGER")))
                    { var all = t.GetRange(p, t.Count - p); p = t.Count; return new Stmt { Kind = "SQL", Toks = all }; }
                    break;
            }
            return new Stmt { Kind = "SQL", Toks = TSql.ReadSimple(t, ref p) };
        }

        Stmt ParseOne(List<Tok> t, ref int p)
        {
            while (p < t.Count && t[p].IsOp(";")) p++;
            if (p >= t.Count) return null;
            return Parse(t, ref p);
        }

        Flow Exec(Stmt s, Scope sc)
        {
            if (s == null) return Flow.Normal;
            switch (s.Kind)
            {
                case "BLOCK":
                    foreach (var x in s.Body) { var f = Exec(x, sc); if (f != Flow.Normal) return f; }
                    return Flow.Normal;
                case "IF":
                    return Exec(Truth(s.Cond, sc) ? s.Then : s.Else, sc);
                case "WHILE":
                    // A WHILE loop stops after a million passes here even if its condition still
                    // holds, unlike SQL Server, which has no such limit.
                    for (int guard = 0; guard < 1000000 && Truth(s.Cond, sc); guard++)
                    {
                        var f = Exec(s.Then, sc);
                        if (f == Flow.Break) break;
                        if (f == Flow.Return) return f;
                    }
                    return Flow.Normal;
                case "BREAK": return Flow.Break;
                case "CONTINUE": return Flow.Continue;
                case "DECLARE":
                    foreach (var d in s.Decls)
                        sc.Vars[d.Item1] = new Var { Name = d.Item1, Type = d.Item2, Value = d.Item3 == null ? null : Coerce(Eval(d.Item3, sc), d.Item2) };
                    return Flow.Normal;
                case "SETVAR":
                    {
                        Var v;
                        if (!sc.Vars.TryGetValue(s.Name, out v)) throw new TdsError(137, "Must declare the scalar variable \"" + s.Name + "\".");
                        v.Value = Coerce(Eval(s.Toks, sc), v.Type); return Flow.Normal;
                    }
                case "RETURN":
                    sc.Return = s.Toks == null ? 0 : Convert.ToInt32(Coerce(Eval(s.Toks, sc), "int") ?? 0);
                    return Flow.Return;
                case "BEGINTRAN":
                    // A BEGIN TRAN while a transaction is already open does nothing here, and the
                    // first COMMIT ends the whole transaction. SQL Server instead nests them,
                    // raising @@TRANCOUNT, and commits only when the outermost COMMIT brings the
                    // count to zero.
                    if (!inTran) { Pg("BEGIN"); inTran = true; }
                    return Flow.Normal;
                case "EXECSTR":
                    RunBatch(Convert.ToString(Eval(s.Toks, sc)), new Scope { InProc = sc.InProc });
                    return Flow.Normal;
                case "EXEC":
                    {
                        var args = new List<Var>();
                        foreach (var a in s.Args)
                        {
                            var v = new Var { Name = a.Item1, Output = a.Item3 };
                            if (a.Item3 && a.Item2.Count == 1 && a.Item2[0].K == TK.Var) v.Type = a.Item2[0].T;   // remember the caller's variable
                            v.Value = a.Item2.Count == 1 && a.Item2[0].K == TK.Word && a.Item2[0].Is("DEFAULT") ? null : Eval(a.Item2, sc);
                            args.Add(v);
                        }
                        bool saveNc = noCount;
                        int rc = ExecProc(s.Name, args);
                        noCount = saveNc;
                        foreach (var v in args.Where(x => x.Output && x.Type != null))
                        { Var target; if (sc.Vars.TryGetValue(v.Type, out target)) target.Value = Coerce(v.Value, target.Type); }
                        if (s.RcVar != null) { Var target; if (sc.Vars.TryGetValue(s.RcVar, out target)) target.Value = rc; }
                        return Flow.Normal;
                    }
                case "SQL": ExecSql(s.Toks, sc); return Flow.Normal;
            }
            return Flow.Normal;
        }

        bool Truth(List<Tok> cond, Scope sc)
        {
            var sql = "SELECT CASE WHEN " + TSql.Rewrite(cond, Ctx(sc)) + " THEN 1 ELSE 0 END";
            return Convert.ToInt32(Scalar(sql)) == 1;
        }

        object Eval(List<Tok> e, Scope sc)
        {
            if (e.Count == 1)
            {
                var k = e[0];
                if (k.K == TK.Str) return k.V;
                if (k.K == TK.Num) { int i; if (int.TryParse(k.T, NumberStyles.Integer, CultureInfo.InvariantCulture, out i)) return i; decimal d; if (decimal.TryParse(k.T, NumberStyles.Float, CultureInfo.InvariantCulture, out d)) return d; }
                if (k.K == TK.Var) { Var v; if (sc.Vars.TryGetValue(k.T, out v)) return v.Value; }
                if (k.Is("NULL")) return null;
            }
            if (e.Count == 2 && e[0].IsOp("-") && e[1].K == TK.Num) { int i; if (int.TryParse(e[1].T, out i)) return -i; }
            return Scalar("SELECT " + TSql.Rewrite(e, Ctx(sc)));
        }

        object Scalar(string sql)
        {
            try
            {
                using (var c = Cmd(sql))
                using (var r = c.ExecuteReader())
                {
                    if (!r.Read() || r.FieldCount == 0) return null;
                    var v = r.GetValue(0); return v is DBNull ? null : v;
                }
            }
            catch (PostgresException e) { throw Map(e, sql); }
        }

        // ---------------- statements ----------------
        void ExecSql(List<Tok> t, Scope sc)
        {
            string u0 = t[0].U ?? "", u1 = t.Count > 1 ? (t[1].U ?? "") : "";
            switch (u0)
            {
                case "SET": SetOption(t, sc); return;
                case "USE":
                    {
                        string n = t[1].K == TK.QIdent ? t[1].V : t[1].T;
                        var de = srv.FindDb(n);
                        if (de == null) throw new TdsError(911, "Database '" + n + "' does not exist. Make sure that the name is entered correctly.");
                        if (pg != null) { pg.Dispose(); pg = null; }
                        string old = db; db = de.Name; tw.EnvChange(1, db, old); Done(0, 0, false); return;
                    }
                case "PRINT": tw.Message(false, 0, 1, 0, TypeInfo.ToStr(Eval(t.Skip(1).ToList(), sc)), srv.MachineName, sc.ProcName ?? "", 1); return;
                case "RAISERROR":
                    {
                        int q = 1; if (t[q].IsOp("(")) q++;
                        var args = new List<List<Tok>>(); var cur = new List<Tok>(); int d = 0;
                        for (; q < t.Count; q++)
                        {
                            if (t[q].IsOp("(")) d++; if (t[q].IsOp(")")) { if (d == 0) break; d--; }
                            if (d == 0 && t[q].IsOp(",")) { args.Add(cur); cur = new List<Tok>(); } else cur.Add(t[q]);
                        }
                        args.Add(cur);
                        string msg = TypeInfo.ToStr(Eval(args[0], sc));
                        int sev = args.Count > 1 ? Convert.ToInt32(Eval(args[1], sc)) : 16;
                        // The message always goes out as number 50000 with state 1, and only the
                        // first two arguments are used. A msg_id given as the first argument
                        // prints as its number, and %s or %d placeholders stay unfilled. SQL
                        // Server looks a msg_id up in sys.messages, uses the given state and
                        // substitutes the remaining arguments into the placeholders.
                        if (sev > 10) tw.Message(true, 50000, 1, (byte)sev, msg, srv.MachineName, sc.ProcName ?? "", 1);
                        else tw.Message(false, 50000, 1, (byte)sev, msg, srv.MachineName, sc.ProcName ?? "", 1);
                        return;
                    }
                case "COMMIT": if (inTran) { Pg("COMMIT"); inTran = false; } return;
                case "ROLLBACK": if (inTran) { Pg("ROLLBACK"); inTran = false; } return;
                // GRANT, REVOKE and DENY are acknowledged with no effect on any permission here,
                // unlike SQL Server, which records and enforces them.
                case "GRANT": case "REVOKE": case "DENY": Done(0, 0, false); return;
                case "BACKUP": case "RESTORE":
                    {
                        // BACKUP or RESTORE of anything but a whole database, such as BACKUP LOG
                        // or RESTORE HEADERONLY, is acknowledged here and does nothing and returns
                        // no rows, unlike SQL Server, which carries it out.
                        if (!(u1 == "DATABASE")) { Done(0, 0, false); return; }
                        string n = Name(t[2], sc);
                        int q = 3; while (q < t.Count && !t[q].Is("DISK")) q++;
                        if (q + 2 >= t.Count) throw new TdsError(102, "Incorrect syntax near '" + u0 + "'.");
                        string file = Convert.ToString(Eval(new List<Tok> { t[q + 2] }, sc));
                        // Only this session's own current database counts as in use here and other
                        // sessions on it are not checked, unlike SQL Server, which refuses RESTORE
                        // with error 3101 while any other connection uses the database.
                        if (u0 == "BACKUP") srv.Backup(n, file); else { if (pg != null && db.Equals(n, StringComparison.OrdinalIgnoreCase)) throw new TdsError(3101, "Exclusive access could not be obtained because the database is in use."); srv.Restore(n, file); }
                        tw.Message(false, 3014, 1, 0, u0 + " DATABASE successfully processed.", srv.MachineName, "", 1);
                        Done(0, 0, false); return;
                    }
                case "CREATE": case "DROP": case "ALTER":
                    if (u1 == "DATABASE") { DatabaseDdl(u0, t, sc); return; }
                    if (u1 == "LOGIN") { LoginDdl(u0, t, sc); return; }
                    if (u1 == "USER") { UserDdl(u0, t, sc); return; }
                    if (u0 == "DROP" && (u1 == "PROCEDURE" || u1 == "PROC"))
                    {
                        string n = LastName(t, 2);
                        if (PgExec("DELETE FROM _tsql_procs WHERE name = " + TSql.Quote(n), sc) == 0) throw new TdsError(3701, "Cannot drop the procedure '" + n + "', because it does not exist or you do not have permission.");
                        Done(0, 0, false); return;
                    }
                    break;
                case "SELECT":
                    {
                        int q = 1; if (t[q].Is("DISTINCT") || t[q].Is("ALL")) q++;
                        if (t[q].Is("TOP")) q += t[q + 1].IsOp("(") ? 4 : 2;
                        if (q + 1 < t.Count && t[q].K == TK.Var && t[q + 1].IsOp("=")) { AssignSelect(t, q, sc); return; }
                        break;
                    }
                case "DELETE": t = DeleteJoin(t); break;
            }
            curToks = t;
            bool ddl = u0 == "CREATE" || u0 == "ALTER";
            string sql = TSql.Rewrite(t, Ctx(sc));
            RunPg(sql, t, sc);
            if (ddl) srv.AddNames(db, Conn(), TSql.Names(t));
        }

        string Name(Tok k, Scope sc)
        {
            if (k.K == TK.Var || k.K == TK.Str) return Convert.ToString(Eval(new List<Tok> { k }, sc));
            return k.K == TK.QIdent ? k.V : k.T;
        }
        static string LastName(List<Tok> t, int p)
        {
            string n = t[p].K == TK.QIdent ? t[p].V : t[p].T;
            while (p + 2 < t.Count && t[p + 1].IsOp(".")) { p += 2; n = t[p].K == TK.QIdent ? t[p].V : t[p].T; }
            return n;
        }

        int PgExec(string sql, Scope sc)
        {
            try { using (var c = Cmd(sql)) return c.ExecuteNonQuery(); }
            catch (PostgresException e) { throw Map(e, sql); }
        }

        void Done(ushort status, long count, bool hasCount)
        {
            tw.Done(inRpc ? (byte)0xFF : (byte)0xFD, (ushort)(status | 1 | (hasCount && !noCount ? 0x10 : 0)), 0, count);
        }

        void SetOption(List<Tok> t, Scope sc)
        {
            string opt = t.Count > 1 ? t[1].U ?? "" : "";
            string val = t.Count > 2 ? (t[2].K == TK.Var ? Convert.ToString(Eval(new List<Tok> { t[2] }, sc)) : t[2].T) : "";
            // SET options other than NOCOUNT, XACT_ABORT and DATEFORMAT are accepted and ignored
            // here, unlike SQL Server, which applies options such as DATEFIRST, ANSI_NULLS or
            // LANGUAGE to the session.
            if (opt == "NOCOUNT") noCount = val.Equals("ON", StringComparison.OrdinalIgnoreCase);
            else if (opt == "XACT_ABORT") xactAbort = val.Equals("ON", StringComparison.OrdinalIgnoreCase);
            else if (opt == "DATEFORMAT")
            {
                string v = val.ToLowerInvariant(); string style = v.StartsWith("d") ? "DMY" : v.StartsWith("y") ? "YMD" : "MDY";
                // This DateStyle lives on the PostgreSQL connection, which the session closes
                // after each request outside a transaction. The date format is therefore not kept
                // past the current request, unlike SQL Server, where SET DATEFORMAT holds for the
                // whole connection.
                PgExec("SET DateStyle = 'ISO, " + style + "'", sc);
            }
        }

        // DELETE T FROM T INNER JOIN U ON c WHERE w  ->  DELETE FROM T USING U WHERE c AND (w)
        static List<Tok> DeleteJoin(List<Tok> t)
        {
            int p = 1; if (p < t.Count && t[p].Is("FROM")) p++;
            int from2 = -1, d = 0;
            for (int i = p + 1; i < t.Count; i++)
            {
                if (t[i].IsOp("(")) d++; else if (t[i].IsOp(")")) d--;
                else if (d == 0 && t[i].Is("FROM")) { from2 = i; break; }
                else if (d == 0 && t[i].Is("WHERE")) break;
            }
            if (from2 < 0) return t;
            var parts = new List<List<Tok>>(); var conds = new List<List<Tok>>(); List<Tok> where = null;
            var cur = new List<Tok>(); List<Tok> curCond = null; d = 0;
            for (int i = from2 + 1; i < t.Count; i++)
            {
                var k = t[i];
                if (k.IsOp("(")) d++; else if (k.IsOp(")")) d--;
                if (d == 0 && (k.Is("INNER") || k.Is("JOIN") || k.IsOp(",")))
                {
                    if (k.Is("INNER")) i++;
                    if (curCond != null) conds.Add(curCond);
                    curCond = null; if (cur.Count > 0) parts.Add(cur); cur = new List<Tok>(); continue;
                }
                if (d == 0 && k.Is("ON") && curCond == null) { parts.Add(cur); cur = new List<Tok>(); curCond = new List<Tok>(); continue; }
                if (d == 0 && k.Is("WHERE")) { where = t.GetRange(i + 1, t.Count - i - 1); break; }
                if (curCond != null) curCond.Add(k); else cur.Add(k);
            }
            if (curCond != null) conds.Add(curCond);
            if (cur.Count > 0) parts.Add(cur);
            var r = new List<Tok> { t[0], new Tok(TK.Word, "FROM", null) };
            r.AddRange(parts[0]);
            for (int i = 1; i < parts.Count; i++) { r.Add(new Tok(TK.Word, i == 1 ? "USING" : ",", null) { K = i == 1 ? TK.Word : TK.Op }); r.AddRange(parts[i]); }
            var all = conds.ToList(); if (where != null) all.Add(where);
            for (int i = 0; i < all.Count; i++)
            {
                r.Add(new Tok(TK.Word, i == 0 ? "WHERE" : "AND", null)); r.Add(new Tok(TK.Op, "(", null)); r.AddRange(all[i]); r.Add(new Tok(TK.Op, ")", null));
            }
            return r;
        }

        // SELECT @a = x, @b = y FROM ...
        void AssignSelect(List<Tok> t, int q, Scope sc)
        {
            var targets = new List<string>(); var rest = new List<Tok>(t.GetRange(0, q));
            int p = q;
            while (p < t.Count)
            {
                if (t[p].K == TK.Var && p + 1 < t.Count && t[p + 1].IsOp("=")) { targets.Add(t[p].T); p += 2; }
                int d = 0;
                while (p < t.Count)
                {
                    var k = t[p];
                    if (k.IsOp("(")) d++; else if (k.IsOp(")")) d--;
                    if (d == 0 && (k.IsOp(",") || k.Is("FROM") || k.Is("WHERE") || k.Is("ORDER") || k.Is("GROUP"))) break;
                    rest.Add(k); p++;
                }
                if (p < t.Count && t[p].IsOp(",")) { rest.Add(t[p]); p++; continue; }
                break;
            }
            rest.AddRange(t.GetRange(p, t.Count - p));
            string sql = TSql.Rewrite(rest, Ctx(sc));
            try
            {
                using (var c = Cmd(sql))
                using (var r = c.ExecuteReader())
                {
                    int n = 0;
                    while (r.Read())
                    {
                        n++;
                        for (int i = 0; i < targets.Count && i < r.FieldCount; i++)
                        {
                            Var v; if (!sc.Vars.TryGetValue(targets[i], out v)) throw new TdsError(137, "Must declare the scalar variable \"" + targets[i] + "\".");
                            var val = r.GetValue(i); v.Value = Coerce(val is DBNull ? null : val, v.Type);
                        }
                    }
                    rowCount = n;
                }
            }
            catch (PostgresException e) { throw Map(e, sql); }
        }

        void RunPg(string sql, List<Tok> t, Scope sc, bool retried = false)
        {
            try
            {
                var map = srv.NameMap(db, Conn());
                using (var c = Cmd(sql))
                using (var r = c.ExecuteReader())
                {
                    bool results = false;
                    do
                    {
                        if (r.FieldCount == 0) continue;
                        SendResult(r, t, map); results = true;
                    } while (r.NextResult());
                    if (!results)
                    {
                        string u0 = t[0].U;
                        bool dml = u0 == "INSERT" || u0 == "UPDATE" || u0 == "DELETE";
                        rowCount = dml ? Math.Max(0, r.RecordsAffected) : 0;
                        Done(0, rowCount, dml);
                    }
                }
            }
            catch (PostgresException e) { throw Map(e, sql); }
            catch (NotSupportedException) when (!retried && t[0].Is("SELECT"))
            {
                Conn().ReloadTypes();   // a database made again under the same name has new type numbers
                RunPg(sql, t, sc, true);
            }
            catch (NpgsqlException e) { if (pg != null) { try { pg.Dispose(); } catch { } pg = null; } throw new TdsError(50000, e.Message); }
        }

        void SendResult(NpgsqlDataReader r, List<Tok> t, Dictionary<string, string> map)
        {
            int n = r.FieldCount;
            var unnamed = TSql.UnnamedColumns(t);
            var local = new Dictionary<string, string>();
            foreach (var nm in TSql.Names(t)) { var l = nm.ToLowerInvariant(); if (!local.ContainsKey(l)) local[l] = nm; }
            var names = new string[n]; var clr = new Type[n];
            for (int i = 0; i < n; i++)
            {
                string pn = r.GetName(i); string m;
                names[i] = pn == "?column?" || (unnamed != null && unnamed.Contains(i)) ? "" : map.TryGetValue(pn, out m) ? m : local.TryGetValue(pn, out m) ? m : pn;
                clr[i] = r.GetFieldType(i);
            }
            var rows = new List<object[]>();
            while (r.Read())
            {
                var row = new object[n];
                for (int i = 0; i < n; i++)
                {
                    object v;
                    try { v = r.GetValue(i); } catch (InvalidCastException) { v = r.GetProviderSpecificValue(i)?.ToString(); }
                    catch (OverflowException) { v = Convert.ToDecimal(double.Parse(r.GetProviderSpecificValue(i).ToString(), CultureInfo.InvariantCulture)); }
                    row[i] = v is DBNull ? null : v;
                }
                rows.Add(row);
            }
            var types = new TypeInfo[n];
            for (int i = 0; i < n; i++)
            {
                var ty = clr[i];
                if (ty == typeof(int)) types[i] = TypeInfo.Int(4);
                else if (ty == typeof(short)) types[i] = TypeInfo.Int(2);
                else if (ty == typeof(long)) types[i] = rows.All(x => x[i] == null || ((long)x[i] >= int.MinValue && (long)x[i] <= int.MaxValue)) ? TypeInfo.Int(4) : TypeInfo.Int(8);
                else if (ty == typeof(decimal))
                {
                    int sc = 0; foreach (var x in rows) if (x[i] is decimal) sc = Math.Max(sc, (decimal.GetBits((decimal)x[i])[3] >> 16) & 0xFF);
                    // Decimal columns always report precision 38 and the largest scale found among
                    // the rows, capped at 20; for example, values 1.5 and 2.125 give
                    // decimal(38,3). SQL Server instead reports the column's declared precision
                    // and scale.
                    types[i] = TypeInfo.Decimal(38, (byte)Math.Min(sc, 20));
                }
                else if (ty == typeof(double) || ty == typeof(float)) types[i] = TypeInfo.Float(8);
                else if (ty == typeof(bool)) types[i] = TypeInfo.Bit();
                else if (ty == typeof(DateTime)) types[i] = TypeInfo.DateTime();
                else if (ty == typeof(byte[])) types[i] = TypeInfo.VarBinary();
                else if (ty == typeof(Guid)) types[i] = TypeInfo.Guid();
                else
                {
                    for (int j = 0; j < rows.Count; j++) if (rows[j][i] != null && !(rows[j][i] is string)) rows[j][i] = TypeInfo.ToStr(rows[j][i]);
                    types[i] = TypeInfo.NVarChar(rows.Any(x => x[i] != null && ((string)x[i]).Length > 4000));
                }
            }
            tw.ColMetadata(names, types);
            foreach (var row in rows) tw.Row(types, row);
            rowCount = rows.Count;
            tw.Done(inRpc ? (byte)0xFF : (byte)0xFD, (ushort)(noCount ? 0x01 : 0x11), 0xC1, rows.Count);
        }

        // ---------------- server-level statements ----------------
        static string OptionValue(List<Tok> t, string key, Func<Tok, string> val)
        {
            for (int i = 0; i + 2 < t.Count; i++) if (t[i].Is(key) && t[i + 1].IsOp("=")) return val(t[i + 2]);
            return null;
        }

        void DatabaseDdl(string verb, List<Tok> t, Scope sc)
        {
            string n = Name(t[2], sc);
            Func<Tok, string> val = k => Name(k, sc);
            if (verb == "CREATE")
            {
                string file = OptionValue(t, "FILENAME", val);
                bool attach = t.Any(k => k.Is("FOR")) && t.Any(k => k.Is("ATTACH") || k.Is("ATTACH_REBUILD_LOG"));
                srv.CreateDatabase(n, file, attach);
            }
            else if (verb == "DROP")
            {
                // Only this session's current database counts as in use here, unlike SQL Server,
                // which refuses DROP DATABASE with error 3702 while any connection uses it.
                if (db.Equals(n, StringComparison.OrdinalIgnoreCase)) throw new TdsError(3702, "Cannot drop database \"" + n + "\" because it is currently in use.");
                srv.DropDatabase(n);
            }
            else if (srv.FindDb(n) == null) throw new TdsError(5011, "User does not have permission to alter database '" + n + "', the database does not exist, or the database is not in a state that allows access checks.");
            Done(0, 0, false);
        }

        void LoginDdl(string verb, List<Tok> t, Scope sc)
        {
            string n = Name(t[2], sc);
            Func<Tok, string> val = k => Name(k, sc);
            string pw = OptionValue(t, "PASSWORD", val), defdb = OptionValue(t, "DEFAULT_DATABASE", val);
            if (verb == "CREATE") srv.AddLogin(n, pw, defdb);
            else if (verb == "DROP") srv.DropLogin(n);
            else srv.UpdateLogin(n, pw, defdb, null);
            Done(0, 0, false);
        }

        void UserDdl(string verb, List<Tok> t, Scope sc)
        {
            string n = Name(t[2], sc);
            // ALTER USER is acknowledged here without changing anything, unlike SQL Server, which
            // applies the new name, login or default schema.
            if (verb == "CREATE")
            {
                string lg = n;
                for (int i = 3; i + 1 < t.Count; i++) if (t[i].Is("LOGIN")) lg = Name(t[i + 1], sc);
                AddUser(n, lg);
            }
            else if (verb == "DROP") DropUser(n);
            Done(0, 0, false);
        }

        void AddUser(string n, string lg)
        {
            try { using (var c = new NpgsqlCommand("INSERT INTO _tsql_users VALUES (@n, @l)", Conn())) { c.Parameters.AddWithValue("n", n); c.Parameters.AddWithValue("l", lg); c.ExecuteNonQuery(); } }
            catch (PostgresException e) when (e.SqlState == "23505") { throw new TdsError(15023, "User, group, or role '" + n + "' already exists in the current database."); }
        }
        void DropUser(string n)
        {
            using (var c = new NpgsqlCommand("DELETE FROM _tsql_users WHERE name = @n", Conn()))
            { c.Parameters.AddWithValue("n", n); if (c.ExecuteNonQuery() == 0) throw new TdsError(15151, "Cannot drop the user '" + n + "', because it does not exist or you do not have permission."); }
        }
        void RoleMember(string role, string member, bool add)
        {
            using (var c = new NpgsqlCommand(add ? "INSERT INTO _tsql_rolemembers VALUES (@r, @m) ON CONFLICT DO NOTHING" : "DELETE FROM _tsql_rolemembers WHERE role = @r AND member = @m", Conn()))
            { c.Parameters.AddWithValue("r", role); c.Parameters.AddWithValue("m", member); c.ExecuteNonQuery(); }
        }

        static readonly Dictionary<string, string[]> SysProcs = new Dictionary<string, string[]>(StringComparer.OrdinalIgnoreCase) {
            { "sp_attach_single_file_db", new[] { "@dbname", "@physname" } },
            { "sp_attach_db", new[] { "@dbname", "@filename1" } },
            { "sp_detach_db", new[] { "@dbname", "@skipchecks" } },
            { "sp_addlogin", new[] { "@loginame", "@passwd", "@defdb" } },
            { "sp_droplogin", new[] { "@loginame" } },
            { "sp_password", new[] { "@old", "@new", "@loginame" } },
            { "sp_defaultdb", new[] { "@loginame", "@defdb" } },
            { "sp_grantlogin", new[] { "@loginame" } },
            { "sp_revokelogin", new[] { "@loginame" } },
            { "sp_grantdbaccess", new[] { "@loginame", "@name_in_db" } },
            { "sp_adduser", new[] { "@loginame", "@name_in_db", "@grpname" } },
            { "sp_revokedbaccess", new[] { "@name_in_db" } },
            { "sp_dropuser", new[] { "@name_in_db" } },
            { "sp_addrolemember", new[] { "@rolename", "@membername" } },
            { "sp_droprolemember", new[] { "@rolename", "@membername" } },
            { "sp_addsrvrolemember", new[] { "@loginame", "@rolename" } },
            { "sp_dropsrvrolemember", new[] { "@loginame", "@rolename" } },
            { "sp_changedbowner", new[] { "@loginame" } },
            { "sp_executesql", new[] { "@stmt", "@params" } },
        };

        int ExecProc(string name, List<Var> args)
        {
            string[] names;
            if (SysProcs.TryGetValue(name, out names))
            {
                var a = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                for (int i = 0; i < args.Count; i++) a[args[i].Name ?? (i < names.Length ? names[i] : "@" + i)] = args[i].Value;
                Func<string, string> s = k => { object v; return a.TryGetValue(k, out v) && v != null ? Convert.ToString(v) : null; };
                switch (name.ToLowerInvariant())
                {
                    case "sp_attach_single_file_db": case "sp_attach_db": srv.Attach(s("@dbname"), s("@physname") ?? s("@filename1")); break;
                    case "sp_detach_db": srv.Detach(s("@dbname")); break;
                    case "sp_addlogin": srv.AddLogin(s("@loginame"), s("@passwd"), s("@defdb")); break;
                    case "sp_grantlogin": srv.AddLogin(s("@loginame"), null, null); break;
                    case "sp_droplogin": case "sp_revokelogin": srv.DropLogin(s("@loginame")); break;
                    case "sp_password": srv.UpdateLogin(s("@loginame") ?? login, s("@new") ?? "", null, null); break;
                    case "sp_defaultdb": srv.UpdateLogin(s("@loginame"), null, s("@defdb"), null); break;
                    case "sp_grantdbaccess": case "sp_adduser":
                        AddUser(s("@name_in_db") ?? s("@loginame"), s("@loginame"));
                        if (s("@grpname") != null) RoleMember(s("@grpname"), s("@name_in_db") ?? s("@loginame"), true);
                        break;
                    case "sp_revokedbaccess": case "sp_dropuser": DropUser(s("@name_in_db")); break;
                    case "sp_addrolemember": RoleMember(s("@rolename"), s("@membername"), true); break;
                    case "sp_droprolemember": RoleMember(s("@rolename"), s("@membername"), false); break;
                    case "sp_addsrvrolemember": case "sp_dropsrvrolemember":
                        // Only the sysadmin role changes anything here, and other server roles
                        // such as dbcreator are ignored. SQL Server instead adds or drops the
                        // login's membership in any of them.
                        if (srv.FindLogin(s("@loginame")) != null && string.Equals(s("@rolename"), "sysadmin", StringComparison.OrdinalIgnoreCase))
                            srv.UpdateLogin(s("@loginame"), null, null, name.ToLowerInvariant() == "sp_addsrvrolemember");
                        break;
                    case "sp_executesql":
                        {
                            var sc = new Scope { InProc = true };
                            if (s("@params") != null) DeclareParams(s("@params"), sc);
                            foreach (var v in args.Skip(2)) { Var x; if (v.Name != null && sc.Vars.TryGetValue(v.Name, out x)) x.Value = Coerce(v.Value, x.Type); }
                            RunBatch(s("@stmt") ?? "", sc);
                            foreach (var v in args.Skip(2).Where(v => v.Output)) v.Value = sc.Vars[v.Name].Value;
                            break;
                        }
                }
                return 0;
            }
            return RunProc(name, args);
        }

        // Stored procedures are kept as their T-SQL text and interpreted.
        void StoreProc(List<Tok> toks, string sql)
        {
            string n = LastName(toks, 2);
            bool alter = toks[0].Is("ALTER");
            var text = "CREATE PROCEDURE" + sql.Substring(IndexAfterProcKeyword(sql));
            // Only the header is parsed when a procedure is stored, and its body is first parsed
            // when the procedure runs, so a syntax error there surfaces at EXEC. SQL Server
            // rejects a body with a syntax error at CREATE.
            ParseProc(TSql.Lex(text));  // syntax check of the header
            // ALTER PROCEDURE stores the procedure here even when none by that name exists, unlike
            // SQL Server, where ALTER fails on a missing procedure.
            string q = alter ? "INSERT INTO _tsql_procs VALUES (@n, @d) ON CONFLICT (name) DO UPDATE SET definition = excluded.definition"
                             : "INSERT INTO _tsql_procs VALUES (@n, @d)";
            try { using (var c = new NpgsqlCommand(q, Conn())) { c.Parameters.AddWithValue("n", n); c.Parameters.AddWithValue("d", text); c.ExecuteNonQuery(); } }
            catch (PostgresException e) when (e.SqlState == "23505") { throw new TdsError(2714, "There is already an object named '" + n + "' in the database."); }
            srv.AddNames(db, Conn(), new[] { n });
            Done(0, 0, false);
        }

        static int IndexAfterProcKeyword(string sql)
        {
            var m = System.Text.RegularExpressions.Regex.Match(sql, @"\b(CREATE|ALTER)\s+PROC(EDURE)?\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            return m.Index + m.Length;
        }

        class ProcDef { public List<Tuple<string, string, List<Tok>, bool>> Params = new List<Tuple<string, string, List<Tok>, bool>>(); public List<Tok> Body; public string Name; }

        static ProcDef ParseProc(List<Tok> t)
        {
            var pd = new ProcDef(); int p = 2;
            pd.Name = LastName(t, p);
            while (p + 2 < t.Count && t[p + 1].IsOp(".")) p += 2;
            p++;
            if (p < t.Count && t[p].Is(";")) p++;
            bool paren = p < t.Count && t[p].IsOp("(");
            if (paren) p++;
            while (p < t.Count && t[p].K == TK.Var)
            {
                string n = t[p].T; p++;
                if (t[p].Is("AS")) p++;
                string tn; TSql.ReadType(t, ref p, out tn);
                List<Tok> def = null; bool outp = false;
                if (p < t.Count && t[p].IsOp("=")) { p++; def = new List<Tok>(); while (p < t.Count && !t[p].IsOp(",") && !t[p].IsOp(")") && !t[p].Is("AS") && !t[p].Is("OUTPUT") && !t[p].Is("OUT") && !t[p].Is("READONLY")) { def.Add(t[p]); p++; } }
                while (p < t.Count && (t[p].Is("OUTPUT") || t[p].Is("OUT") || t[p].Is("READONLY"))) { if (!t[p].Is("READONLY")) outp = true; p++; }
                pd.Params.Add(Tuple.Create(n, tn, def, outp));
                if (p < t.Count && t[p].IsOp(",")) p++; else break;
            }
            if (paren && p < t.Count && t[p].IsOp(")")) p++;
            if (p < t.Count && t[p].Is("WITH")) { p++; while (p < t.Count && !t[p].Is("AS")) p++; }
            if (p >= t.Count || !t[p].Is("AS")) throw new TdsError(102, "Incorrect syntax near the procedure header of '" + pd.Name + "'.");
            pd.Body = t.GetRange(p + 1, t.Count - p - 1);
            return pd;
        }

        int RunProc(string name, List<Var> args)
        {
            string def;
            try
            {
                using (var c = new NpgsqlCommand("SELECT definition FROM _tsql_procs WHERE name = @n", Conn()))
                { c.Parameters.AddWithValue("n", name.Split('.').Last().Trim('[', ']')); def = c.ExecuteScalar() as string; }
            }
            catch (PostgresException e) { throw Map(e, "procedure lookup"); }
            if (def == null) throw new TdsError(2812, "Could not find stored procedure '" + name + "'.");
            var pd = ParseProc(TSql.Lex(def));
            var sc = new Scope { InProc = true, ProcName = pd.Name };
            for (int i = 0; i < pd.Params.Count; i++)
            {
                var pdef = pd.Params[i];
                var a = args.FirstOrDefault(x => x.Name != null && x.Name.Equals(pdef.Item1, StringComparison.OrdinalIgnoreCase)) ?? (i < args.Count && args[i].Name == null ? args[i] : null);
                object v;
                // A missing OUTPUT parameter with no default is set to NULL here, unlike SQL
                // Server, which raises error 201 for it as for any other parameter without a
                // default.
                if (a != null) v = a.Value;
                else if (pdef.Item3 != null) v = Eval(pdef.Item3, sc);
                else if (pdef.Item4) v = null;
                else throw new TdsError(201, "Procedure or function '" + pd.Name + "' expects parameter '" + pdef.Item1 + "', which was not supplied.");
                sc.Vars[pdef.Item1] = new Var { Name = pdef.Item1, Type = pdef.Item2, Value = Coerce(v, pdef.Item2) };
            }
            foreach (var a in args.Where(x => x.Name != null && !pd.Params.Any(q => q.Item1.Equals(x.Name, StringComparison.OrdinalIgnoreCase))))
                throw new TdsError(8145, a.Name + " is not a parameter for procedure " + pd.Name + ".");
            var list = new List<Stmt>(); int p = 0;
            while (p < pd.Body.Count) { var s = Parse(pd.Body, ref p); if (s != null) list.Add(s); }
            foreach (var s in list) if (Exec(s, sc) == Flow.Return) break;
            for (int i = 0; i < pd.Params.Count; i++)
            {
                var pdef = pd.Params[i];
                var a = args.FirstOrDefault(x => x.Name != null && x.Name.Equals(pdef.Item1, StringComparison.OrdinalIgnoreCase)) ?? (i < args.Count && args[i].Name == null ? args[i] : null);
                if (a != null && a.Output && pdef.Item4) a.Value = sc.Vars[pdef.Item1].Value;
            }
            return sc.Return ?? 0;
        }
    }
}
