// Server-level state of the SQL Server stand-in: databases (each a PostgreSQL database), logins,
// backup/restore/attach/detach on files, and the compatibility objects every database gets.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Text;
using Npgsql;

namespace SqlServerStandIn
{
    public class DbEntry { public string Name; public string FileName; public int Id; }
    public class LoginEntry { public string Name; public string Password; public bool SysAdmin; public string DefDb; }

    public class Server
    {
        public string PgHost = Env("SQLSTANDIN_PGHOST", "127.0.0.1");
        public string PgPort = Env("SQLSTANDIN_PGPORT", "5432");
        public string PgUser = Env("SQLSTANDIN_PGUSER", "sqlstandin");
        public string PgPassword = Env("SQLSTANDIN_PGPASSWORD", "sqlstandin");
        public string DataDir = Env("SQLSTANDIN_DATA", "/var/lib/sqlserver-standin");
        public string MachineName = Environment.MachineName.ToUpperInvariant();
        public string Instance = Env("SQLSTANDIN_INSTANCE", "NEBULA08");
        public int Port = int.Parse(Env("SQLSTANDIN_PORT", "1433"));
        // Where a database's file goes when CREATE DATABASE or RESTORE names none: the instance's data folder, as SQL Server
        // keeps it (<Program Files>\Microsoft SQL Server\MSSQL10_50.<instance>\MSSQL\Data\), where Database Management looks for it.
        public string FileDir => Env("SQLSTANDIN_FILES", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "/Microsoft SQL Server/MSSQL10_50." + Instance + "/MSSQL/Data");
        readonly object sync = new object();
        readonly Dictionary<string, DbEntry> dbs = new Dictionary<string, DbEntry>(StringComparer.OrdinalIgnoreCase);
        readonly Dictionary<string, LoginEntry> logins = new Dictionary<string, LoginEntry>(StringComparer.OrdinalIgnoreCase);
        readonly Dictionary<string, Dictionary<string, string>> nameMaps = new Dictionary<string, Dictionary<string, string>>(StringComparer.OrdinalIgnoreCase);

        // A Windows program names files with backslashes (the program's own MONO_IOMAP maps them where it runs); the
        // stand-in's files and tools take them with slashes.
        static string Local(string file) { return file == null ? null : file.Replace('\\', '/'); }

        public static string Env(string n, string d) { var v = Environment.GetEnvironmentVariable(n); return string.IsNullOrEmpty(v) ? d : v; }

        public static string PgName(string db)
        {
            var sb = new StringBuilder("sqlsrv_");
            foreach (var c in db.ToLowerInvariant()) sb.Append(c < 128 && char.IsLetterOrDigit(c) ? c : '_');
            return sb.ToString();
        }

        public string ConnString(string pgDb)
        {
            return "Host=" + PgHost + ";Port=" + PgPort + ";Username=" + PgUser + ";Password=" + PgPassword + ";Database=" + pgDb
                + ";Timeout=15;Command Timeout=0;Maximum Pool Size=200";
        }

        public NpgsqlConnection Open(string pgDb) { var c = new NpgsqlConnection(ConnString(pgDb)); c.Open(); return c; }

        static void Run(NpgsqlConnection c, string sql, params object[] args)
        {
            using (var cmd = new NpgsqlCommand(sql, c))
            {
                for (int i = 0; i < args.Length; i++) cmd.Parameters.AddWithValue("p" + i, args[i] ?? DBNull.Value);
                cmd.ExecuteNonQuery();
            }
        }

        public void Init()
        {
            Directory.CreateDirectory(DataDir);
            using (var c = Open("postgres"))
            {
                bool exists;
                using (var cmd = new NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = 'sqlsrv_master'", c)) exists = cmd.ExecuteScalar() != null;
                if (!exists)
                {
                    Run(c, "CREATE DATABASE sqlsrv_master TEMPLATE template0 ENCODING 'UTF8'");
                    using (var m = Open("sqlsrv_master"))
                    {
                        Run(m, Compat); m.ReloadTypes();
                        Run(m, "CREATE TABLE _standin_databases (name citext PRIMARY KEY, filename text, dbid serial);" +
                               "CREATE TABLE _standin_logins (name citext PRIMARY KEY, password text, sysadmin boolean, defdb text);" +
                               "INSERT INTO _standin_logins VALUES ('sa', NULL, true, 'master');");
                        Run(m, "INSERT INTO _standin_databases (name, filename) VALUES ('master', NULL)");
                    }
                }
            }
            using (var m = Open("sqlsrv_master"))
            {
                Run(m, "UPDATE _standin_databases SET filename = @p0 WHERE name = 'master'", Path.Combine(FileDir, "master.mdf"));   // master's file lies in the instance's data folder
                using (var cmd = new NpgsqlCommand("SELECT name::text, filename, dbid FROM _standin_databases ORDER BY dbid", m))
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) dbs[r.GetString(0)] = new DbEntry { Name = r.GetString(0), FileName = r.IsDBNull(1) ? null : r.GetString(1), Id = r.GetInt32(2) };
                using (var cmd = new NpgsqlCommand("SELECT name::text, password, sysadmin, defdb FROM _standin_logins", m))
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) logins[r.GetString(0)] = new LoginEntry { Name = r.GetString(0), Password = r.IsDBNull(1) ? null : r.GetString(1), SysAdmin = r.GetBoolean(2), DefDb = r.IsDBNull(3) ? null : r.GetString(3) };
            }
            TouchFile(Path.Combine(FileDir, "master.mdf"));
        }

        void Master(string sql, params object[] args) { using (var m = Open("sqlsrv_master")) Run(m, sql, args); }

        public DbEntry FindDb(string name) { lock (sync) { DbEntry e; return dbs.TryGetValue(name ?? "", out e) ? e : null; } }
        public LoginEntry FindLogin(string name) { lock (sync) { LoginEntry e; return logins.TryGetValue(name ?? "", out e) ? e : null; } }

        // ---------- logins ----------
        public void AddLogin(string name, string password, string defDb)
        {
            lock (sync)
            {
                if (logins.ContainsKey(name)) throw new TdsError(15025, "The server principal '" + name + "' already exists.");
                Master("INSERT INTO _standin_logins VALUES (@p0, @p1, false, @p2)", name, password, defDb ?? "master");
                logins[name] = new LoginEntry { Name = name, Password = password, DefDb = defDb ?? "master" };
            }
        }
        public void DropLogin(string name)
        {
            lock (sync)
            {
                if (!logins.ContainsKey(name)) throw new TdsError(15151, "Cannot drop the login '" + name + "', because it does not exist or you do not have permission.");
                Master("DELETE FROM _standin_logins WHERE name = @p0", name);
                logins.Remove(name);
            }
        }
        public void UpdateLogin(string name, string password, string defDb, bool? sysadmin)
        {
            lock (sync)
            {
                LoginEntry e;
                if (!logins.TryGetValue(name, out e)) throw new TdsError(15151, "Cannot alter the login '" + name + "', because it does not exist or you do not have permission.");
                if (password != null) e.Password = password;
                if (defDb != null) e.DefDb = defDb;
                if (sysadmin.HasValue) e.SysAdmin = sysadmin.Value;
                Master("UPDATE _standin_logins SET password = @p1, defdb = @p2, sysadmin = @p3 WHERE name = @p0", name, e.Password, e.DefDb, e.SysAdmin);
            }
        }

        // ---------- server-level catalog views, as derived tables ----------
        public string ServerTable(string name)
        {
            var sb = new StringBuilder();
            lock (sync)
            {
                switch (name)
                {
                    case "sysdatabases": case "sys.sysdatabases": case "sys.databases":
                        sb.Append("(SELECT v.name, v.dbid, v.dbid AS database_id, v.filename, v.filename AS physical_name, 0 AS status, 0 AS state FROM (VALUES ");
                        // Every database reports status and state as 0 in this stub, whatever
                        // condition it is in, unlike SQL Server, where sysdatabases.status is a
                        // bit mask of the database's options and sys.databases.state changes while
                        // a database is restoring, recovering or offline.
                        sb.Append(string.Join(", ", dbs.Values.OrderBy(d => d.Id).Select(d => "(" + TSql.Quote(d.Name) + "::citext, " + d.Id + ", " + TSql.Quote((d.FileName ?? "").Replace('/', '\\')) + "::citext)")));
                        sb.Append(") AS v(name, dbid, filename))");
                        return sb.ToString();
                    case "syslogins": case "sys.syslogins": case "sys.sql_logins": case "sys.server_principals":
                        // Every row here is a SQL login with type 'S' and is_disabled false, and
                        // only logins are listed, unlike SQL Server, whose sys.server_principals
                        // also lists Windows logins and server roles such as sysadmin.
                        sb.Append("(SELECT v.name, v.name AS loginname, v.sysadmin, v.dbname, 0 AS isntname, 'S'::citext AS type, false AS is_disabled FROM (VALUES ");
                        sb.Append(string.Join(", ", logins.Values.OrderBy(l => l.Name).Select(l => "(" + TSql.Quote(l.Name) + "::citext, " + (l.SysAdmin ? 1 : 0) + ", " + TSql.Quote(l.DefDb ?? "master") + "::citext)")));
                        sb.Append(") AS v(name, sysadmin, dbname))");
                        return sb.ToString();
                }
            }
            return null;
        }

        // ---------- name casing ----------
        public Dictionary<string, string> NameMap(string db, NpgsqlConnection c)
        {
            lock (sync)
            {
                Dictionary<string, string> m;
                if (nameMaps.TryGetValue(db, out m)) return m;
                m = new Dictionary<string, string>(StringComparer.Ordinal);
                Run(c, InfoSchema);
                using (var cmd = new NpgsqlCommand("SELECT lname, name FROM _tsql_names", c))
                using (var r = cmd.ExecuteReader()) while (r.Read()) m[r.GetString(0)] = r.GetString(1);
                nameMaps[db] = m;
                return m;
            }
        }
        public void AddNames(string db, NpgsqlConnection c, IEnumerable<string> names)
        {
            NameMap(db, c);
            var add = new List<string>();
            lock (sync)
            {
                var m = new Dictionary<string, string>(nameMaps[db], StringComparer.Ordinal);   // copy on write: readers hold the old one
                foreach (var n in names.Distinct()) { var l = n.ToLowerInvariant(); if (!m.ContainsKey(l) && l != n) { m[l] = n; add.Add(n); } }
                nameMaps[db] = m;
            }
            foreach (var n in add) Run(c, "INSERT INTO _tsql_names VALUES (@p0, @p1) ON CONFLICT DO NOTHING", n.ToLowerInvariant(), n);
        }
        void ForgetNames(string db) { lock (sync) nameMaps.Remove(db); }

        // ---------- databases ----------
        static void TouchFile(string f)
        {
            try { var d = Path.GetDirectoryName(f); if (!string.IsNullOrEmpty(d)) Directory.CreateDirectory(d); if (!File.Exists(f)) File.WriteAllBytes(f, new byte[0]); } catch { }
        }

        void DropPg(string pgDb)
        {
            NpgsqlConnection.ClearAllPools();
            using (var c = Open("postgres")) Run(c, "DROP DATABASE IF EXISTS \"" + pgDb + "\" WITH (FORCE)");
        }

        void CreatePg(string pgDb, string fromFile)
        {
            using (var c = Open("postgres"))
            {
                try { Run(c, "CREATE DATABASE \"" + pgDb + "\" TEMPLATE template0 ENCODING 'UTF8'"); }
                catch (PostgresException e) when (e.SqlState == "42P04") { throw new TdsError(1801, "Database '" + pgDb.Substring(7) + "' already exists. Choose a different database name."); }
            }
            try
            {
                if (fromFile != null && new FileInfo(fromFile).Length > 0)
                {
                    using (var c = Open(pgDb)) Run(c, CastFix);
                    Tool("pg_restore", "--no-owner --no-privileges --exit-on-error -d " + pgDb + " \"" + fromFile + "\"");
                    using (var c = Open(pgDb)) c.ReloadTypes();
                }
                else using (var c = Open(pgDb)) { Run(c, Compat); c.ReloadTypes(); }
            }
            catch { DropPg(pgDb); throw; }
        }

        void Tool(string exe, string args)
        {
            var psi = new ProcessStartInfo(exe, "-h " + PgHost + " -p " + PgPort + " -U " + PgUser + " " + args)
            { UseShellExecute = false, RedirectStandardError = true, RedirectStandardOutput = true };
            psi.EnvironmentVariables["PGPASSWORD"] = PgPassword;
            using (var p = Process.Start(psi))
            {
                var err = p.StandardError.ReadToEndAsync(); p.StandardOutput.ReadToEnd(); p.WaitForExit();
                if (p.ExitCode != 0) throw new TdsError(3013, exe + " failed: " + err.Result.Trim());
            }
        }

        public void CreateDatabase(string name, string file, bool forAttach)
        {
            lock (sync)
            {
                if (dbs.ContainsKey(name)) throw new TdsError(1801, "Database '" + name + "' already exists. Choose a different database name.");
                file = Local(file) ?? Path.Combine(FileDir, name + ".mdf");
                if (forAttach && !File.Exists(file)) throw new TdsError(5120, "Unable to open the physical file \"" + file + "\". Operating system error 2: \"2(The system cannot find the file specified.)\".");
                DropPg(PgName(name));   // a PostgreSQL database the server does not list (its list was made anew) is left over
                CreatePg(PgName(name), forAttach ? file : null);
                // A new database's file is only an empty file here, since its tables live in
                // PostgreSQL, unlike SQL Server, which writes a real data file at that path.
                if (!forAttach) TouchFile(file);
                AddDbEntry(name, file);
            }
        }

        void AddDbEntry(string name, string file)
        {
            using (var m = Open("sqlsrv_master"))
            using (var cmd = new NpgsqlCommand("INSERT INTO _standin_databases (name, filename) VALUES (@p0, @p1) RETURNING dbid", m))
            {
                cmd.Parameters.AddWithValue("p0", name); cmd.Parameters.AddWithValue("p1", file);
                dbs[name] = new DbEntry { Name = name, FileName = file, Id = (int)cmd.ExecuteScalar() };
            }
            ForgetNames(name);
        }

        DbEntry Need(string name)
        {
            DbEntry e;
            if (!dbs.TryGetValue(name, out e)) throw new TdsError(911, "Database '" + name + "' does not exist. Make sure that the name is entered correctly.");
            if (e.Name.Equals("master", StringComparison.OrdinalIgnoreCase)) throw new TdsError(3108, "Cannot do this to the master database.");
            return e;
        }

        public void DropDatabase(string name)
        {
            lock (sync)
            {
                var e = Need(name);
                DropPg(PgName(e.Name));
                Master("DELETE FROM _standin_databases WHERE name = @p0", e.Name);
                dbs.Remove(e.Name); ForgetNames(e.Name);
                try { if (e.FileName != null) File.Delete(e.FileName); } catch { }
            }
        }

        public void Detach(string name)
        {
            lock (sync)
            {
                var e = Need(name);
                TouchFile(e.FileName);
                // Detach writes a pg_dump archive over the database's file, so only this stub's
                // Attach or RESTORE can read it back, unlike SQL Server, which leaves its own data
                // file in place for a later attach.
                Tool("pg_dump", "-Fc -f \"" + e.FileName + "\" " + PgName(e.Name));
                DropPg(PgName(e.Name));
                Master("DELETE FROM _standin_databases WHERE name = @p0", e.Name);
                dbs.Remove(e.Name); ForgetNames(e.Name);
            }
        }

        public void Attach(string name, string file) { CreateDatabase(name, file, true); }

        public void Backup(string name, string file)
        {
            lock (sync)
            {
                DbEntry e; file = Local(file);
                if (!dbs.TryGetValue(name, out e)) throw new TdsError(911, "Database '" + name + "' does not exist. Make sure that the name is entered correctly.");
                try { var d = Path.GetDirectoryName(file); if (!string.IsNullOrEmpty(d)) Directory.CreateDirectory(d); } catch { }
                // BACKUP writes a pg_dump archive here rather than a SQL Server backup set, so
                // RESTORE in this stub reads only files made by this Backup or by Detach, and
                // cannot read a backup file made by SQL Server.
                Tool("pg_dump", "-Fc -f \"" + file + "\" " + PgName(e.Name));
            }
        }

        public void Restore(string name, string file)
        {
            lock (sync)
            {
                file = Local(file);
                if (!File.Exists(file)) throw new TdsError(3201, "Cannot open backup device '" + file + "'. Operating system error 2(The system cannot find the file specified.).");
                if (name.Equals("master", StringComparison.OrdinalIgnoreCase)) throw new TdsError(3108, "Cannot do this to the master database.");
                DbEntry e; dbs.TryGetValue(name, out e);
                var pg = PgName(name);
                // Restore into a scratch database first so a bad file leaves the database as it was.
                var scratch = pg + "_restoring";
                DropPg(scratch);
                CreatePg(scratch, file);
                DropPg(pg);
                using (var c = Open("postgres")) Run(c, "ALTER DATABASE \"" + scratch + "\" RENAME TO \"" + pg + "\"");
                using (var c = Open(pg)) c.ReloadTypes();
                if (e == null) { TouchFile(Path.Combine(FileDir, name + ".mdf")); AddDbEntry(name, Path.Combine(FileDir, name + ".mdf")); }   // a restored database gets its file
                ForgetNames(name);
            }
        }

        // INFORMATION_SCHEMA as SQL Server shows it (names in their CREATE casing, T-SQL type names); made again
        // on a database's first use by this process, so databases made by an earlier version get it too.
        public const string InfoSchema = @"
CREATE SCHEMA IF NOT EXISTS _tsql_is;
CREATE OR REPLACE VIEW _tsql_is.columns AS
 SELECT current_database()::citext AS table_catalog, 'dbo'::citext AS table_schema,
  coalesce((SELECT n.name FROM _tsql_names n WHERE n.lname = c.table_name::text), c.table_name::text)::citext AS table_name,
  coalesce((SELECT n.name FROM _tsql_names n WHERE n.lname = c.column_name::text), c.column_name::text)::citext AS column_name,
  c.ordinal_position::int AS ordinal_position, c.column_default::citext AS column_default,
  (CASE c.is_nullable WHEN 'YES' THEN 'YES' ELSE 'NO' END)::citext AS is_nullable,
  (CASE c.udt_name WHEN 'int4' THEN 'int' WHEN 'int2' THEN 'smallint' WHEN 'int8' THEN 'bigint' WHEN 'bool' THEN 'bit'
   WHEN 'numeric' THEN 'decimal' WHEN 'float8' THEN 'float' WHEN 'float4' THEN 'real' WHEN 'timestamp' THEN 'datetime'
   WHEN 'citext' THEN 'nvarchar' WHEN 'text' THEN 'nvarchar' WHEN 'varchar' THEN 'nvarchar' WHEN 'bpchar' THEN 'nchar'
   WHEN 'bytea' THEN 'varbinary' WHEN 'uuid' THEN 'uniqueidentifier' ELSE c.udt_name::text END)::citext AS data_type,
  (CASE WHEN c.udt_name IN ('citext', 'text') THEN -1 ELSE c.character_maximum_length::int END) AS character_maximum_length,
  c.numeric_precision::int AS numeric_precision, c.numeric_scale::int AS numeric_scale
 FROM information_schema.columns c
 WHERE c.table_schema = 'public' AND c.table_name NOT LIKE '\_tsql%' AND c.table_name NOT IN ('sysusers', 'sysobjects');
CREATE OR REPLACE VIEW _tsql_is.tables AS
 SELECT current_database()::citext AS table_catalog, 'dbo'::citext AS table_schema,
  coalesce((SELECT n.name FROM _tsql_names n WHERE n.lname = t.table_name::text), t.table_name::text)::citext AS table_name,
  (CASE t.table_type WHEN 'VIEW' THEN 'VIEW' ELSE 'BASE TABLE' END)::citext AS table_type
 FROM information_schema.tables t
 WHERE t.table_schema = 'public' AND t.table_name NOT LIKE '\_tsql%' AND t.table_name NOT IN ('sysusers', 'sysobjects');
";

        // Objects every database gets: case-insensitive text, bit as boolean, T-SQL functions and catalog views.
        public const string CastFix = "UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'int4'::regtype AND casttarget = 'bool'::regtype;";
        /// <summary>
        /// In these functions, dateadd and datediff treat any unit they do not list, such as
        /// quarter or week for datediff and millisecond for both, as days. datepart numbers Sunday
        /// as 1 whatever SET DATEFIRST says, and scope_identity returns lastval, the last sequence
        /// value drawn in the session by any table. SQL Server instead counts quarter and week
        /// boundaries, honours millisecond and DATEFIRST, and limits SCOPE_IDENTITY to identity
        /// values inserted in the current scope.
        /// </summary>
        public const string Compat = @"
CREATE EXTENSION IF NOT EXISTS citext;
" + CastFix + @"
CREATE FUNCTION _bi_eq(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $1 = ($2 <> 0)';
CREATE FUNCTION _bi_ne(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $1 <> ($2 <> 0)';
CREATE FUNCTION _ib_eq(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT ($1 <> 0) = $2';
CREATE FUNCTION _ib_ne(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT ($1 <> 0) <> $2';
CREATE OPERATOR = (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = _bi_eq, COMMUTATOR = =, NEGATOR = <>);
CREATE OPERATOR <> (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = _bi_ne, COMMUTATOR = <>, NEGATOR = =);
CREATE OPERATOR = (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = _ib_eq, COMMUTATOR = =, NEGATOR = <>);
CREATE OPERATOR <> (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = _ib_ne, COMMUTATOR = <>, NEGATOR = =);
CREATE FUNCTION _tcat(text, text) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT ($1 || $2)::citext';
CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = _tcat);
CREATE FUNCTION _isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2)';
CREATE FUNCTION _isnull(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2 <> 0)';
CREATE FUNCTION _isnull(integer, boolean) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2::int)';
CREATE FUNCTION len(text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT length(rtrim($1))';
CREATE FUNCTION getdate() RETURNS timestamp LANGUAGE sql STABLE AS 'SELECT localtimestamp(3)';
CREATE FUNCTION charindex(text, text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT strpos($2, $1)';
CREATE FUNCTION space(integer) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT repeat('' '', $1)';
CREATE FUNCTION replicate(text, integer) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT repeat($1, $2)';
CREATE FUNCTION year(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(year FROM $1)::int';
CREATE FUNCTION month(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(month FROM $1)::int';
CREATE FUNCTION day(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(day FROM $1)::int';
CREATE FUNCTION dateadd(text, integer, timestamp) RETURNS timestamp LANGUAGE sql IMMUTABLE AS $$
 SELECT CASE lower($1)
  WHEN 'yy' THEN $3 + make_interval(years => $2) WHEN 'yyyy' THEN $3 + make_interval(years => $2) WHEN 'year' THEN $3 + make_interval(years => $2)
  WHEN 'qq' THEN $3 + make_interval(months => 3 * $2) WHEN 'q' THEN $3 + make_interval(months => 3 * $2) WHEN 'quarter' THEN $3 + make_interval(months => 3 * $2)
  WHEN 'mm' THEN $3 + make_interval(months => $2) WHEN 'm' THEN $3 + make_interval(months => $2) WHEN 'month' THEN $3 + make_interval(months => $2)
  WHEN 'wk' THEN $3 + make_interval(weeks => $2) WHEN 'ww' THEN $3 + make_interval(weeks => $2) WHEN 'week' THEN $3 + make_interval(weeks => $2)
  WHEN 'hh' THEN $3 + make_interval(hours => $2) WHEN 'hour' THEN $3 + make_interval(hours => $2)
  WHEN 'mi' THEN $3 + make_interval(mins => $2) WHEN 'n' THEN $3 + make_interval(mins => $2) WHEN 'minute' THEN $3 + make_interval(mins => $2)
  WHEN 'ss' THEN $3 + make_interval(secs => $2) WHEN 's' THEN $3 + make_interval(secs => $2) WHEN 'second' THEN $3 + make_interval(secs => $2)
  ELSE $3 + make_interval(days => $2) END $$;
CREATE FUNCTION datediff(text, timestamp, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
 SELECT CASE lower($1)
  WHEN 'yy' THEN (extract(year FROM $3) - extract(year FROM $2))::int WHEN 'yyyy' THEN (extract(year FROM $3) - extract(year FROM $2))::int WHEN 'year' THEN (extract(year FROM $3) - extract(year FROM $2))::int
  WHEN 'mm' THEN ((extract(year FROM $3) * 12 + extract(month FROM $3)) - (extract(year FROM $2) * 12 + extract(month FROM $2)))::int
  WHEN 'm' THEN ((extract(year FROM $3) * 12 + extract(month FROM $3)) - (extract(year FROM $2) * 12 + extract(month FROM $2)))::int
  WHEN 'month' THEN ((extract(year FROM $3) * 12 + extract(month FROM $3)) - (extract(year FROM $2) * 12 + extract(month FROM $2)))::int
  WHEN 'hh' THEN floor(extract(epoch FROM date_trunc('hour', $3) - date_trunc('hour', $2)) / 3600)::int WHEN 'hour' THEN floor(extract(epoch FROM date_trunc('hour', $3) - date_trunc('hour', $2)) / 3600)::int
  WHEN 'mi' THEN floor(extract(epoch FROM date_trunc('minute', $3) - date_trunc('minute', $2)) / 60)::int WHEN 'minute' THEN floor(extract(epoch FROM date_trunc('minute', $3) - date_trunc('minute', $2)) / 60)::int
  WHEN 'ss' THEN floor(extract(epoch FROM date_trunc('second', $3) - date_trunc('second', $2)))::int WHEN 'second' THEN floor(extract(epoch FROM date_trunc('second', $3) - date_trunc('second', $2)))::int
  ELSE ($3::date - $2::date) END $$;
CREATE FUNCTION datepart(text, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
 SELECT CASE lower($1) WHEN 'yy' THEN extract(year FROM $2) WHEN 'yyyy' THEN extract(year FROM $2) WHEN 'year' THEN extract(year FROM $2)
  WHEN 'mm' THEN extract(month FROM $2) WHEN 'm' THEN extract(month FROM $2) WHEN 'month' THEN extract(month FROM $2)
  WHEN 'dw' THEN extract(dow FROM $2) + 1 WHEN 'weekday' THEN extract(dow FROM $2) + 1 WHEN 'dy' THEN extract(doy FROM $2) WHEN 'dayofyear' THEN extract(doy FROM $2)
  WHEN 'hh' THEN extract(hour FROM $2) WHEN 'hour' THEN extract(hour FROM $2) WHEN 'mi' THEN extract(minute FROM $2) WHEN 'minute' THEN extract(minute FROM $2)
  WHEN 'ss' THEN floor(extract(second FROM $2)) WHEN 'second' THEN floor(extract(second FROM $2))
  WHEN 'wk' THEN extract(week FROM $2) WHEN 'week' THEN extract(week FROM $2)
  ELSE extract(day FROM $2) END::int $$;
CREATE FUNCTION scope_identity() RETURNS integer LANGUAGE plpgsql AS $$ BEGIN RETURN lastval(); EXCEPTION WHEN others THEN RETURN NULL; END $$;
CREATE TABLE _tsql_names (lname text PRIMARY KEY, name text NOT NULL);
CREATE TABLE _tsql_procs (name citext PRIMARY KEY, definition text NOT NULL);
CREATE TABLE _tsql_users (name citext PRIMARY KEY, login citext);
CREATE TABLE _tsql_rolemembers (role citext, member citext, PRIMARY KEY (role, member));
CREATE FUNCTION object_id(text) RETURNS integer LANGUAGE sql STABLE AS $$
 SELECT coalesce((SELECT c.oid::int FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace
   WHERE n.nspname = 'public' AND c.relname = lower(regexp_replace(replace(replace($1, '[', ''), ']', ''), '^.*\.', ''))),
  (SELECT abs(hashtext(lower(name)))::int FROM _tsql_procs WHERE name = regexp_replace(replace(replace($1, '[', ''), ']', ''), '^.*\.', ''))) $$;
CREATE FUNCTION object_id(text, text) RETURNS integer LANGUAGE sql STABLE AS 'SELECT object_id($1)';
CREATE VIEW sysusers AS
 SELECT v.name, v.uid, v.islogin FROM (VALUES ('dbo'::citext, 1, 1), ('guest'::citext, 2, 0), ('public'::citext, 0, 0), ('db_owner'::citext, 16384, 0),
  ('db_datareader'::citext, 16390, 0), ('db_datawriter'::citext, 16391, 0)) AS v(name, uid, islogin)
 UNION ALL SELECT u.name, (100 + row_number() OVER (ORDER BY u.name))::int, 1 FROM _tsql_users u;
CREATE VIEW sysobjects AS
 SELECT c.relname::citext AS name, c.oid::int AS id, (CASE c.relkind WHEN 'r' THEN 'U' ELSE 'V' END)::citext AS xtype, (CASE c.relkind WHEN 'r' THEN 'U' ELSE 'V' END)::citext AS type
  FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace WHERE n.nspname = 'public' AND c.relkind IN ('r', 'v') AND c.relname NOT LIKE '\_tsql%' AND c.relname NOT IN ('sysusers', 'sysobjects')
 UNION ALL SELECT name, abs(hashtext(lower(name)))::int, 'P'::citext, 'P'::citext FROM _tsql_procs;
CREATE SCHEMA sys;
CREATE VIEW sys.objects AS SELECT name, id AS object_id, type, (CASE type WHEN 'U' THEN 'USER_TABLE' WHEN 'V' THEN 'VIEW' ELSE 'SQL_STORED_PROCEDURE' END)::citext AS type_desc FROM sysobjects;
CREATE VIEW sys.tables AS SELECT name, object_id FROM sys.objects WHERE type = 'U';
CREATE VIEW sys.views AS SELECT name, object_id FROM sys.objects WHERE type = 'V';
CREATE VIEW sys.procedures AS SELECT name, object_id FROM sys.objects WHERE type = 'P';
CREATE VIEW sys.sysusers AS SELECT * FROM sysusers;
CREATE VIEW sys.database_principals AS SELECT name, uid AS principal_id FROM sysusers;
";
    }
}
