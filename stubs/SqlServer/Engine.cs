// Stand-in for Microsoft SQL Server: runs T-SQL batches. Control flow (IF/ELSE, BEGIN..END, WHILE), variables,
// table variables, stored procedures (kept as T-SQL in tsql.procs and run here), transactions and BACKUP are
// handled here; every other statement goes through Translator.cs to PostgreSQL, one PostgreSQL database per
// SQL Server database (a synonym of another database's table is a postgres_fdw foreign table).
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using Npgsql;

namespace SqlServerStandIn
{
    /// <summary>Receives what a batch produces (a TDS response, or the console with --load).</summary>
    public interface ISink
    {
        void Result(List<Column> cols, List<object[]> rows);
        void Done(int curCmd, long count, bool hasCount, bool inProc);
        void Info(string message);
        void Env(int type, string newValue, string oldValue);
        void Tx(int type); // 8 begin, 9 commit, 10 rollback
    }

    public class Var { public object Value; public string Pg; public bool Typed; public string Table; }

    public class Stmt { public string Kind = "SQL"; public int A, B, CondA, CondB; public Stmt Then, Else; public List<Stmt> Body; }

    /// <summary>Splits a token list into statements (with or without ';'), IF/ELSE, WHILE and BEGIN..END blocks.</summary>
    public class Parser
    {
        static readonly HashSet<string> Starts = new HashSet<string>((
            "SELECT INSERT UPDATE DELETE DECLARE SET IF WHILE BEGIN EXEC EXECUTE CREATE ALTER DROP TRUNCATE RETURN PRINT USE " +
            "BACKUP COMMIT ROLLBACK SAVE GRANT DENY REVOKE RAISERROR THROW MERGE WITH BREAK CONTINUE DBCC CHECKPOINT").Split(' '));
        readonly List<Tok> t; readonly Translator tr; int i;
        public Parser(List<Tok> toks, Translator tr, int start = 0) { t = toks; this.tr = tr; i = start; }

        public List<Stmt> All()
        {
            var r = new List<Stmt>();
            while (i < t.Count) { if (t[i].IsOp(";")) { i++; continue; } r.Add(One()); }
            return r;
        }

        bool Is(int k, string w) => k < t.Count && t[k].Is(w);

        Stmt One()
        {
            while (i < t.Count && t[i].IsOp(";")) i++;
            if (i >= t.Count) throw new SqlError(102, "Incorrect syntax near the end of the batch.");
            var k = t[i];
            if (k.Is("IF") || k.Is("WHILE"))
            {
                var s = new Stmt { Kind = k.U, CondA = ++i };
                i = Scan(i, true);
                s.CondB = i;
                s.Then = One();
                while (i < t.Count && t[i].IsOp(";")) i++;
                if (k.Is("IF") && Is(i, "ELSE")) { i++; s.Else = One(); }
                return s;
            }
            if (k.Is("BEGIN") && !(Is(i + 1, "TRAN") || Is(i + 1, "TRANSACTION") || Is(i + 1, "DISTRIBUTED")))
            {
                i++;
                var body = new List<Stmt>();
                while (i < t.Count && !t[i].Is("END")) { if (t[i].IsOp(";")) { i++; continue; } body.Add(One()); }
                if (i >= t.Count) throw new SqlError(102, "Incorrect syntax: BEGIN without END.");
                i++;
                return new Stmt { Kind = "BLOCK", Body = body };
            }
            if (k.Is("ELSE") || k.Is("END")) throw new SqlError(156, $"Incorrect syntax near the keyword '{k.T}'.");
            int a = i;
            i = Scan(i, false);
            return new Stmt { A = a, B = i };
        }

        /// <summary>End of the statement (or IF condition) that starts at a.</summary>
        int Scan(int a, bool condition)
        {
            int n = t.Count, i = a;
            string first = condition ? "IF" : t[a].U;
            if (!condition)
            {
                int o = a + 1;
                if (Is(o, "OR") && Is(o + 1, "ALTER")) o += 2;
                if ((first == "CREATE" || first == "ALTER") && o < n && "PROC PROCEDURE FUNCTION VIEW TRIGGER".Split(' ').Contains(t[o].U)) return n;
                i++;
                if (first == "BEGIN" || first == "COMMIT" || first == "ROLLBACK" || first == "SAVE")
                {
                    if (Is(i, "TRAN") || Is(i, "TRANSACTION") || Is(i, "WORK")) i++;
                    if (i < n && (t[i].K == TK.Var || t[i].K == TK.QIdent || (t[i].K == TK.Word && !Starts.Contains(t[i].U) && !t[i].Is("END") && !t[i].Is("ELSE")))) i++;
                    return i;
                }
            }
            bool sawSelect = first == "SELECT", sawValues = false, sawSet = false, sawMain = false;
            int caseDepth = 0;
            if (first == "RETURN" && (i >= n || t[i].IsOp(";") || (t[i].K == TK.Word && (Starts.Contains(t[i].U) || t[i].Is("END") || t[i].Is("ELSE"))))) return i;
            while (i < n)
            {
                var k = t[i];
                if (k.IsOp("(")) { i = tr.Match(i) + 1; continue; }
                if (k.IsOp(";")) return i;
                if (k.K == TK.Word)
                {
                    string u = k.U, prev = i > a ? t[i - 1].U : "";
                    if (u == "CASE") caseDepth++;
                    else if (u == "END") { if (caseDepth == 0) return i; caseDepth--; }
                    else if (u == "ELSE" && caseDepth == 0) return i;
                    else if (u == "VALUES") sawValues = true;
                    else if (Starts.Contains(u) && caseDepth == 0 && i > a)
                    {
                        bool goOn = false;
                        switch (u)
                        {
                            case "SELECT":
                                if (prev == "UNION" || prev == "ALL" || prev == "EXCEPT" || prev == "INTERSECT") goOn = true;
                                else if (first == "INSERT" && !sawSelect && !sawValues) goOn = sawSelect = true;
                                else if (first == "WITH" && !sawMain) goOn = sawMain = true;
                                break;
                            case "WITH":
                                goOn = i + 1 < n && (t[i + 1].IsOp("(") || t[i + 1].Is("CHECK") || t[i + 1].Is("NOCHECK") || t[i + 1].U == "TIES");
                                break;
                            case "SET":
                                if (first == "UPDATE" && !sawSet) goOn = sawSet = true;
                                else if (first == "ALTER") goOn = true;
                                break;
                            case "INSERT": case "UPDATE": case "DELETE":
                                if ((prev == "ON" || prev == "FOR" || prev == "AFTER") && (first == "CREATE" || first == "ALTER")) goOn = true; // FK actions
                                else if (first == "WITH" && !sawMain) goOn = sawMain = true;
                                break;
                            case "EXEC": case "EXECUTE":
                                goOn = first == "INSERT" && !sawSelect && !sawValues;
                                break;
                            case "DROP": case "ALTER": // ALTER TABLE t DROP COLUMN c / ALTER COLUMN c ...
                                goOn = first == "ALTER" && i + 1 < n && (t[i + 1].Is("COLUMN") || t[i + 1].Is("CONSTRAINT"));
                                break;
                            case "IF":
                                goOn = first == "DROP";
                                break;
                        }
                        if (!goOn) return i;
                    }
                }
                i++;
            }
            return i;
        }
    }

    /// <summary>One client session: its PostgreSQL connection, database, transaction and settings.</summary>
    public class Engine : IDisposable
    {
        public static string PgBase = "Host=127.0.0.1;Port=5432;Username=postgres";
        static readonly object initLock = new object();
        static readonly Dictionary<string, (DateTime At, Dictionary<string, (string Spelling, string Type)> Names)> dbNames =
            new Dictionary<string, (DateTime, Dictionary<string, (string, string)>)>();
        static readonly HashSet<string> initialized = new HashSet<string>();
        static long txCounter;

        public string Database;
        public NpgsqlConnection Conn;
        NpgsqlTransaction tx;
        public byte[] TxDescriptor = new byte[8];
        public bool InTx => tx != null;
        long rowCount; bool noCount; int procDepth, tvCounter;
        object lastIdentity; // SCOPE_IDENTITY(): the identity the last INSERT made

        void InsertDone()
        {
            using var cmd = new NpgsqlCommand("SELECT tsql.scope_identity()", Conn);
            lastIdentity = cmd.ExecuteScalar() is decimal d ? d : null;
        }
        readonly HashSet<string> identityInsert = new HashSet<string>();
        readonly Dictionary<string, (string, string)> localNames = new Dictionary<string, (string, string)>();

        public Engine(string database) { Use(database, null); }

        volatile NpgsqlCommand current;
        volatile bool cancelled;
        /// <summary>Attention from the client: stops the running statement and the rest of the request.</summary>
        public void Cancel() { cancelled = true; if (trace) Console.Error.WriteLine("attention: cancel"); try { current?.Cancel(); } catch (Exception e) { if (trace) Console.Error.WriteLine(e.Message); } }

        NpgsqlCommand Command(string sql)
        {
            if (cancelled) throw new SqlError(3617, "The query was cancelled by the client.");
            return current = new NpgsqlCommand(sql, Conn);
        }

        public void Dispose()
        {
            try { tx?.Rollback(); } catch { }
            try { Conn?.Dispose(); } catch { }
        }

        /// <summary>After a failure that broke the PostgreSQL connection (e.g. a cancel), opens a new one.</summary>
        public void Heal()
        {
            if (Conn.FullState == System.Data.ConnectionState.Open) return;
            Dispose();
            tx = null; savepoints.Clear();
            Conn = Open(Database);
        }

        static string PgName(string db) => db.Trim('[', ']', '"').ToLowerInvariant();
        static string ConnString(string pgDb) => PgBase + $";Database={pgDb};Search Path=public,tsql,pg_catalog;Command Timeout=0;Include Error Detail=true;Options=-c datestyle=ISO,DMY";

        /// <summary>Opens the PostgreSQL database for a SQL Server database, creating and preparing it on first use.
        /// Other processes (another stand-in, --load) may do the same at once: an advisory lock keeps them apart, and
        /// tsql.sql runs only where the schema tsql does not carry this script's hash yet.</summary>
        public static NpgsqlConnection Open(string db)
        {
            string name = PgName(db);
            lock (initLock)
            {
                if (!initialized.Contains(name))
                {
                    using (var admin = new NpgsqlConnection(PgBase + ";Database=postgres;Pooling=false"))
                    {
                        admin.Open();
                        Exec(admin, "SELECT pg_advisory_lock(1433)");
                        using var check = new NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = @n", admin);
                        check.Parameters.AddWithValue("n", name);
                        if (check.ExecuteScalar() == null)
                        {
                            string q = "\"" + name.Replace("\"", "\"\"") + "\"";
                            Exec(admin, $"CREATE DATABASE {q} TEMPLATE template0 ENCODING 'UTF8' LOCALE_PROVIDER icu ICU_LOCALE 'und' LOCALE 'C.UTF-8'");
                            Exec(admin, $"ALTER DATABASE {q} SET search_path = public, tsql, pg_catalog");
                            Exec(admin, $"ALTER DATABASE {q} SET datestyle = 'ISO, DMY'");
                        }
                    }
                    using (var c = new NpgsqlConnection(ConnString(name) + ";Pooling=false"))
                    {
                        c.Open();
                        using var s = typeof(Engine).Assembly.GetManifestResourceStream("tsql.sql");
                        string script = new StreamReader(s).ReadToEnd();
                        string hash = Convert.ToHexString(System.Security.Cryptography.MD5.HashData(Encoding.UTF8.GetBytes(script)));
                        using var tx = c.BeginTransaction();
                        Exec(c, "SELECT pg_advisory_xact_lock(1433)");
                        using var done = new NpgsqlCommand("SELECT obj_description(oid, 'pg_namespace') FROM pg_namespace WHERE nspname = 'tsql'", c);
                        if (done.ExecuteScalar() as string != hash)
                        {
                            foreach (var part in script.Split("\n;;"))
                                if (part.Trim().Length > 0) Exec(c, part);
                            Exec(c, $"COMMENT ON SCHEMA tsql IS '{hash}'");
                        }
                        tx.Commit();
                    }
                    initialized.Add(name);
                }
            }
            var conn = new NpgsqlConnection(ConnString(name));
            conn.Open();
            return conn;
        }

        static void Exec(NpgsqlConnection c, string sql)
        {
            using var cmd = new NpgsqlCommand(sql, c);
            cmd.ExecuteNonQuery();
        }

        /// <summary>USE db: switches this session to another database.</summary>
        public void Use(string db, ISink sink)
        {
            if (InTx) throw new SqlError(226, "USE statement not allowed within multi-statement transaction.");
            var c = Open(db);
            Conn?.Dispose();
            Conn = c;
            string old = Database;
            Database = db.Trim('[', ']');
            sink?.Env(1, Database, old);
        }

        /// <summary>Connection reset of a pooled connection: drops what the last user left.</summary>
        public void Reset(bool keepTransaction)
        {
            if (!keepTransaction && InTx) Rollback();
            if (!InTx) Exec(Conn, "DISCARD TEMP");
            noCount = false; identityInsert.Clear(); localNames.Clear();
        }

        // ---- transactions ----
        public void Begin()
        {
            // A second BEGIN TRAN fails here, whereas SQL Server allows nesting: it raises
            // @@TRANCOUNT and only the outermost COMMIT really commits.
            if (InTx) throw new SqlError(3902, "Nested transactions are not supported by this server.");
            tx = Conn.BeginTransaction();
            BitConverter.GetBytes(System.Threading.Interlocked.Increment(ref txCounter)).CopyTo(TxDescriptor, 0);
        }
        public void Commit()
        {
            if (!InTx) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            var t = tx; tx = null; savepoints.Clear(); t.Commit();
        }
        public void Rollback(string savepoint = null)
        {
            if (!InTx) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            if (savepoint != null) { tx.Rollback(savepoint); return; }
            var t = tx; tx = null; savepoints.Clear(); t.Rollback();
        }
        readonly HashSet<string> savepoints = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        /// <summary>
        /// Outside a transaction SAVE TRAN silently does nothing, whereas SQL Server raises error
        /// 628 because there is no active transaction.
        /// </summary>
        public void Save(string name) { if (InTx) { tx.Save(name); savepoints.Add(name); } }

        // ---- names as declared ----
        Dictionary<string, (string Spelling, string Type)> Names()
        {
            string db = PgName(Database);
            lock (dbNames)
            {
                // kept for a few seconds: another process (--load) may have added tables since
                if (!dbNames.TryGetValue(db, out var e) || DateTime.UtcNow - e.At > TimeSpan.FromSeconds(5))
                {
                    var d = new Dictionary<string, (string Spelling, string Type)>();
                    using var cmd = new NpgsqlCommand("SELECT col, spelling, typ FROM tsql.cols WHERE col <> '' ORDER BY tbl", Conn);
                    using var r = cmd.ExecuteReader();
                    while (r.Read())
                    {
                        string typ = r.IsDBNull(2) ? null : r.GetString(2);
                        if (!d.TryAdd(r.GetString(0), (r.GetString(1), typ)) && typ != null && typ.StartsWith("tinyint"))
                            d[r.GetString(0)] = (d[r.GetString(0)].Spelling, typ); // a tinyint of that name wins (smallint results)
                    }
                    dbNames[db] = e = (DateTime.UtcNow, d);
                }
                return e.Names;
            }
        }
        void NamesChanged() { lock (dbNames) dbNames.Remove(PgName(Database)); }

        void Record(string table, IEnumerable<(string Name, string Type)> cols, string tableSpelling)
        {
            var sb = new StringBuilder("INSERT INTO tsql.cols (tbl, col, spelling, typ) VALUES ");
            string tl = Translator.Lit(table.ToLowerInvariant());
            sb.Append($"({tl}, '', {Translator.Lit(tableSpelling)}, NULL)");
            foreach (var c in cols)
                if (c.Name != "" && c.Name != "*")
                    sb.Append($", ({tl}, {Translator.Lit(c.Name.ToLowerInvariant())}, {Translator.Lit(c.Name)}, {(c.Type == null ? "NULL" : Translator.Lit(c.Type))})");
            sb.Append(" ON CONFLICT (tbl, col) DO UPDATE SET spelling = EXCLUDED.spelling, typ = EXCLUDED.typ");
            Run(sb.ToString());
            NamesChanged();
        }

        // ---- running PostgreSQL statements ----
        int Run(string sql)
        {
            using var cmd = Command(sql);
            return Guard(() => cmd.ExecuteNonQuery());
        }

        /// <summary>Inside a transaction every statement gets a savepoint, so that a failure leaves the transaction usable (as in SQL Server).</summary>
        T Guard<T>(Func<T> f)
        {
            if (!InTx) return Translate(f);
            tx.Save("tds_stmt");
            try { var r = Translate(f); tx.Release("tds_stmt"); return r; }
            catch { try { tx.Rollback("tds_stmt"); } catch { } throw; }
        }

        static T Translate<T>(Func<T> f)
        {
            try { return f(); }
            catch (OperationCanceledException) { throw new SqlError(3617, "The query was cancelled by the client."); }
            catch (PostgresException e)
            {
                // PostgreSQL errors not listed here become error 50000 with PostgreSQL's own text.
                // For example, a CHECK violation (23514) arrives as 50000, where SQL Server
                // reports 547.
                int number = e.SqlState switch
                {
                    "23505" => 2627, "23503" => 547, "23502" => 515, "42P01" => 208, "42703" => 207, "42601" => 102,
                    "22P02" => 245, "22007" => 241, "22008" => 242, "22012" => 8134, "22001" => 8152, "22003" => 8115,
                    "42883" => 195, "42P07" => 2714, "42723" => 2714, "40001" => 1205, "40P01" => 1205, "57014" => 3617, _ => 50000
                };
                string key = e.Detail == null ? "" : System.Text.RegularExpressions.Regex.Match(e.Detail, @"=\((.*)\)").Groups[1].Value;
                string msg = e.SqlState switch
                {
                    "42P01" => $"Invalid object name '{Quoted(e.MessageText)}'.",
                    "42703" => $"Invalid column name '{Quoted(e.MessageText)}'.",
                    "23505" => $"Violation of {(e.ConstraintName.EndsWith("_pkey") ? "PRIMARY KEY" : "UNIQUE KEY")} constraint '{e.ConstraintName}'. " +
                               $"Cannot insert duplicate key in object 'dbo.{e.TableName}'. The duplicate key value is ({key}).",
                    "23502" => $"Cannot insert the value NULL into column '{e.ColumnName}', table 'dbo.{e.TableName}'; column does not allow nulls.",
                    "22012" => "Divide by zero error encountered.",
                    "23503" => $"The statement conflicted with the FOREIGN KEY constraint \"{e.ConstraintName}\". The conflict occurred in table \"dbo.{e.TableName}\".",
                    _ => e.MessageText
                };
                throw new SqlError(number, msg);
            }
        }
        static string Quoted(string m)
        {
            int a = m.IndexOf('"'), b = m.IndexOf('"', a + 1);
            if (a >= 0 && b > a) return m.Substring(a + 1, b - a - 1);
            var c = System.Text.RegularExpressions.Regex.Match(m, @"^column (?:\S+\.)?(\S+) does not exist"); // column t.c does not exist
            return c.Success ? c.Groups[1].Value : m;
        }

        /// <summary>Runs one translated statement and hands its rows or count to the sink.</summary>
        void Query(string sql, List<string> names, List<string> assign, Dictionary<string, Var> vars, int curCmd, ISink sink)
        {
            List<Column> cols = null; List<object[]> rows = null; long count = 0;
            var declared = Names();
            if (trace) Console.Error.WriteLine("pg: " + (sql.Length > 2000 ? sql.Substring(0, 2000) + "..." : sql));
            Guard(() =>
            {
                using var cmd = Command(sql);
                using var r = cmd.ExecuteReader();
                if (r.FieldCount > 0) { (cols, rows) = Read(r, names, declared); count = rows.Count; }
                else count = r.RecordsAffected;
                return 0;
            });
            rowCount = Math.Max(count, 0);
            if (cols != null && assign != null)
            {
                if (rows.Count > 0) for (int i = 0; i < assign.Count; i++) Assign(vars, assign[i], rows[^1][i]);
                return;
            }
            if (cols != null) sink.Result(cols, rows);
            sink.Done(curCmd, rowCount, !noCount && (cols != null || curCmd != 0), procDepth > 0);
        }

        static readonly bool trace = Environment.GetEnvironmentVariable("SQLSTUB_TRACE") == "1";

        (List<Column>, List<object[]>) Read(NpgsqlDataReader r, List<string> names, Dictionary<string, (string Spelling, string Type)> declared)
        {
            int n = r.FieldCount;
            var rows = new List<object[]>();
            while (r.Read())
            {
                var row = new object[n];
                for (int i = 0; i < n; i++)
                {
                    if (r.IsDBNull(i)) continue;
                    object v;
                    try { v = r.GetValue(i); }
                    catch (InvalidCastException) { v = r.GetFieldValue<string>(i); }
                    catch (OverflowException) { throw new SqlError(8115, "Arithmetic overflow error converting numeric to data type numeric."); }
                    if (v is DateOnly d) v = d.ToDateTime(TimeOnly.MinValue);
                    else if (v is DateTime dt && dt.Kind == DateTimeKind.Utc) v = dt.ToLocalTime();
                    else if (v is DateTimeOffset dto) v = dto.LocalDateTime;
                    else if (v is TimeOnly to) v = to.ToTimeSpan();
                    row[i] = v;
                }
                rows.Add(row);
            }
            bool byPosition = names != null && names.Count == n && !names.Contains("*");
            var cols = new List<Column>();
            for (int i = 0; i < n; i++)
            {
                string pgName = r.GetName(i);
                (string Spelling, string Type) decl = default;
                // Spelling and declared type are looked up by column name alone, across every
                // table of the database, with the first table in name order winning and a tinyint
                // winning over it. Two tables whose columns share a name but differ in type or
                // spelling therefore report the same metadata, unlike SQL Server, which reports
                // each column's own.
                bool known = declared.TryGetValue(pgName, out decl) || localNames.TryGetValue(pgName, out decl);
                string name = byPosition ? names[i] : pgName == "?column?" ? "" : known ? decl.Spelling : pgName;
                if (!byPosition && names != null)
                    foreach (var w in names) if (w.Equals(pgName, StringComparison.OrdinalIgnoreCase)) name = w;
                cols.Add(MapType(r.GetDataTypeName(i), name, known ? decl.Type : null, rows, i));
            }
            return (cols, rows);
        }

        static Column MapType(string dtn, string name, string declared, List<object[]> rows, int i)
        {
            var c = new Column { Name = name };
            int paren = dtn.IndexOf('(');
            string baseName = (paren >= 0 ? dtn.Substring(0, paren) : dtn).Trim();
            int[] mods = paren >= 0 ? dtn.Substring(paren + 1, dtn.IndexOf(')') - paren - 1).Split(',').Select(int.Parse).ToArray() : new int[0];
            switch (baseName)
            {
                case "boolean": c.Type = SqlType.Bit; break;
                case "smallint": c.Type = declared != null && declared.StartsWith("tinyint") ? SqlType.TinyInt : SqlType.SmallInt; break;
                case "integer": c.Type = SqlType.Int; break;
                case "bigint": c.Type = SqlType.BigInt; break;
                case "real": c.Type = SqlType.Real; break;
                case "double precision": c.Type = SqlType.Float; break;
                case "timestamp": case "timestamp without time zone": case "timestamp with time zone": c.Type = SqlType.DateTime; break;
                case "date": c.Type = SqlType.Date; break;
                case "time": case "time without time zone": c.Type = SqlType.Time; break;
                case "uuid": c.Type = SqlType.Guid; break;
                case "bytea": c.Type = SqlType.VarBinary; break;
                case "numeric": case "money":
                    c.Type = SqlType.Decimal;
                    if (mods.Length == 2) { c.Precision = (byte)Math.Min(38, mods[0]); c.Scale = (byte)mods[1]; }
                    else
                    {
                        int scale = 0;
                        // An unconstrained numeric gets no declared precision, and its scale comes
                        // from the data: the largest scale among the returned values, capped at
                        // 20. For example, 1.5 and 2.25 give scale 2, and no rows give 0. SQL
                        // Server reports the column's declared type instead.
                        foreach (var row in rows) if (row[i] is decimal d) scale = Math.Max(scale, (decimal.GetBits(d)[3] >> 16) & 0xFF);
                        c.Scale = (byte)Math.Min(scale, 20);
                    }
                    break;
                case "character": case "bpchar":
                    c.Type = SqlType.NChar; c.Length = mods.Length > 0 ? mods[0] : 1;
                    if (c.Length > 4000) { c.Type = SqlType.NVarChar; c.Length = -1; }
                    break;
                default:
                    c.Type = SqlType.NVarChar;
                    c.Length = baseName == "character varying" && mods.Length > 0 && mods[0] <= 4000 ? mods[0] : -1;
                    foreach (var row in rows) if (row[i] != null && !(row[i] is string)) row[i] = Convert.ToString(row[i], CultureInfo.InvariantCulture);
                    break;
            }
            return c;
        }

        // ---- values and variables ----

        /// <summary>A value as SQL text; typed values are cast to their type.</summary>
        public static string Lit(object v, string pg)
        {
            string s = v switch
            {
                null => "NULL",
                "" => "''::text",
                string x => Translator.Lit(x),
                bool x => x ? "'1'" : "'0'",
                DateTime x => "'" + x.ToString("yyyy-MM-dd HH:mm:ss.fffffff", CultureInfo.InvariantCulture) + "'",
                TimeSpan x => "'" + x.ToString("c", CultureInfo.InvariantCulture) + "'",
                byte[] x => "decode('" + Convert.ToHexString(x) + "', 'hex')",
                Guid x => "'" + x + "'",
                double x => double.IsFinite(x) ? x.ToString("R", CultureInfo.InvariantCulture) : "'" + x.ToString(CultureInfo.InvariantCulture) + "'",
                float x => float.IsFinite(x) ? x.ToString("R", CultureInfo.InvariantCulture) : "'NaN'",
                IFormattable x => x.ToString(null, CultureInfo.InvariantCulture),
                _ => Translator.Lit(v.ToString())
            };
            if (s.StartsWith("-")) s = "(" + s + ")";
            return pg != null ? $"CAST({s} AS {pg})" : s;
        }

        string VarSql(Dictionary<string, Var> vars, string name)
        {
            switch (name.ToUpperInvariant())
            {
                case "@@ROWCOUNT": return rowCount.ToString(CultureInfo.InvariantCulture);
                case "@@IDENTITY": return Lit(lastIdentity, "numeric(38,0)");
                // Both are fixed at 0 here, whereas in SQL Server @@ERROR holds the number of the
                // last statement's error and @@FETCH_STATUS holds the result of the last FETCH.
                case "@@ERROR": case "@@FETCH_STATUS": return "0";
                // Only 0 or 1, since nested transactions are refused in Begin; SQL Server counts
                // each nesting level.
                case "@@TRANCOUNT": return InTx ? "1" : "0";
                // A fixed session id, so every session sees the same @@SPID, unlike SQL Server,
                // where each session has its own.
                case "@@SPID": return "51";
                case "@@VERSION": return "'Microsoft SQL Server (stand-in on PostgreSQL)'";
                case "@@SERVERNAME": case "@@SERVICENAME": return "'SQLSTANDIN'";
            }
            if (!vars.TryGetValue(name, out var v)) throw new SqlError(137, $"Must declare the scalar variable \"{name}\".");
            if (v.Table != null) return Translator.Q(v.Table);
            return Lit(v.Value, v.Typed ? v.Pg : null);
        }

        void Assign(Dictionary<string, Var> vars, string name, object value)
        {
            if (!vars.TryGetValue(name, out var v)) throw new SqlError(137, $"Must declare the scalar variable \"{name}\".");
            v.Value = value;
        }

        /// <summary>The value of a T-SQL expression (through PostgreSQL).</summary>
        object Eval(Translator tr, int a, int b, string castTo)
        {
            string e = tr.Expr(a, b);
            string sql = castTo != null ? $"SELECT CAST(({e}) AS {castTo})" : "SELECT " + e;
            return Guard(() =>
            {
                using var cmd = Command(sql);
                var v = cmd.ExecuteScalar();
                if (v is DateOnly d) return d.ToDateTime(TimeOnly.MinValue);
                return v is DBNull ? null : v;
            });
        }

        // ---- batches ----
        class Ctx
        {
            public List<Tok> T; public string Src; public Dictionary<string, Var> Vars; public ISink Sink; public Translator Tr;
            public List<string> Tables = new List<string>();
        }
        class ReturnSignal : Exception { }
        class LoopSignal : Exception { public bool Break; }

        public static Dictionary<string, Var> NewVars() => new Dictionary<string, Var>(StringComparer.OrdinalIgnoreCase);

        /// <summary>Runs a T-SQL batch with the given variables (sp_executesql parameters, procedure parameters).</summary>
        public void Batch(string sql, Dictionary<string, Var> vars, ISink sink)
        {
            if (procDepth == 0) cancelled = false;
            var toks = Lexer.Tokenize(sql);
            var c = new Ctx { T = toks, Src = sql, Vars = vars, Sink = sink };
            c.Tr = new Translator(toks, name => VarSql(vars, name));
            List<Stmt> stmts;
            try { stmts = new Parser(toks, c.Tr).All(); }
            catch (ArgumentOutOfRangeException) { throw new SqlError(102, "Incorrect syntax near the end of the batch."); }
            // The first failing statement ends the whole batch, because only ReturnSignal is
            // caught here. SQL Server goes on with the next statement after statement-level errors
            // such as a duplicate key.
            try { foreach (var s in stmts) Exec(s, c); }
            catch (ReturnSignal) { }
            finally
            {
                foreach (var tv in c.Tables) try { Run("DROP TABLE IF EXISTS " + Translator.Q(tv)); } catch { }
                foreach (var ti in identityInsert.ToList()) try { Reseed(ti); } catch { }
            }
        }

        void Exec(Stmt s, Ctx c)
        {
            switch (s.Kind)
            {
                case "BLOCK": foreach (var x in s.Body) Exec(x, c); return;
                case "IF":
                    if (Cond(s, c)) Exec(s.Then, c); else if (s.Else != null) Exec(s.Else, c);
                    return;
                case "WHILE":
                    for (int n = 0; Cond(s, c); n++)
                    {
                        // The loop is stopped with error 50000 after ten million rounds; SQL
                        // Server puts no such limit on WHILE.
                        if (n > 10000000) throw new SqlError(50000, "WHILE loop did not end.");
                        try { Exec(s.Then, c); }
                        catch (LoopSignal l) { if (l.Break) break; }
                    }
                    return;
            }
            var t = c.T; int a = s.A, b = s.B;
            var tr = c.Tr;
            string first = t[a].U;
            int CmdOf(string w) => w switch { "SELECT" => 0xC1, "INSERT" => 0xC3, "DELETE" => 0xC4, "UPDATE" => 0xC5, _ => 0 };
            switch (first)
            {
                case "SELECT": case "UPDATE": case "DELETE": case "TRUNCATE": case "MERGE":
                    {
                        string sql = Blanks(tr, tr.Statement(a, b));
                        var names = tr.Names; var assign = tr.Assign; tr.Names = null; tr.Assign = null;
                        Query(sql, names, assign, c.Vars, CmdOf(first), c.Sink);
                        return;
                    }
                case "WITH":
                    {
                        string sql = Blanks(tr, tr.Statement(a, b));
                        var names = tr.Names; tr.Names = null;
                        string main = t.Skip(a).Take(b - a).Select(x => x.U).FirstOrDefault(u => u == "SELECT" || u == "INSERT" || u == "UPDATE" || u == "DELETE");
                        Query(sql, names, null, c.Vars, CmdOf(main ?? "SELECT"), c.Sink);
                        return;
                    }
                case "INSERT":
                    {
                        int ex = -1;
                        for (int i = a; i < b; i = tr.Next(i)) if (t[i].Is("EXEC") || t[i].Is("EXECUTE")) { ex = i; break; }
                        int at = ColumnsAt(c, a, b, out string cols);
                        if (ex < 0) { Query(cols == null ? tr.Statement(a, b) : tr.Statement(a, at) + cols + " " + tr.Expr(at, b), null, null, c.Vars, 0xC3, c.Sink); tr.Names = null; InsertDone(); return; }
                        string into = tr.Statement(a, cols == null ? ex : at) + cols;
                        var capture = new Capture();
                        ExecCall(ex, b, c, capture);
                        long total = 0;
                        foreach (var rows in capture.Sets)
                            for (int k = 0; k < rows.Count; k += 500)
                            {
                                var vals = rows.Skip(k).Take(500).Select(r => "(" + string.Join(", ", r.Select(v => Lit(v is bool x ? (x ? 1 : 0) : v, null))) + ")");
                                total += Run(into + " VALUES " + string.Join(", ", vals));
                            }
                        rowCount = total;
                        InsertDone();
                        c.Sink.Done(0xC3, total, !noCount, procDepth > 0);
                        return;
                    }
                case "DECLARE": Declare(a, b, c); return;
                case "SET": Set(a, b, c); return;
                case "EXEC": case "EXECUTE": ExecCall(a, b, c, c.Sink); return;
                case "CREATE": case "ALTER": Create(a, b, c); return;
                case "DROP": Drop(a, b, c); return;
                case "PRINT": c.Sink.Info(Convert.ToString(Eval(tr, a + 1, b, null), CultureInfo.InvariantCulture)); return;
                // Any value after RETURN is dropped, so a procedure yields no return status,
                // unlike SQL Server.
                case "RETURN": throw new ReturnSignal();
                case "BREAK": throw new LoopSignal { Break = true };
                case "CONTINUE": throw new LoopSignal();
                case "USE": Use(t[a + 1].T, c.Sink); return;
                case "BACKUP": Backup(a, b, c); return;
                case "BEGIN": Begin(); c.Sink.Tx(8); return;
                case "COMMIT": Commit(); c.Sink.Tx(9); return;
                case "ROLLBACK":
                    if (b - 1 > a && savepoints.Contains(t[b - 1].T)) { Rollback(t[b - 1].T); return; }
                    Rollback(); c.Sink.Tx(10); return;
                case "SAVE": Save(t[b - 1].T); return;
                case "RAISERROR":
                    {
                        var args = tr.Split(a + 2, tr.Match(a + 1));
                        var msg = Convert.ToString(Eval(tr, args[0].Item1, args[0].Item2, null), CultureInfo.InvariantCulture);
                        var sev = args.Count > 1 ? Convert.ToInt32(Eval(tr, args[1].Item1, args[1].Item2, null)) : 16;
                        // The message is used as it stands. Substitution arguments after the state
                        // are never filled in, so '%s' stays in the text, and a message number is
                        // not looked up; SQL Server does both.
                        if (sev > 10) throw new SqlError(50000, msg);
                        c.Sink.Info(msg); return;
                    }
                case "THROW":
                    {
                        var args = tr.Split(a + 1, b);
                        throw new SqlError(Convert.ToInt32(Eval(tr, args[0].Item1, args[0].Item2, null)),
                            Convert.ToString(Eval(tr, args[1].Item1, args[1].Item2, null), CultureInfo.InvariantCulture));
                    }
                // These are accepted and do nothing, so permissions are never set or checked and
                // DBCC commands return no output.
                case "GRANT": case "DENY": case "REVOKE": case "DBCC": case "CHECKPOINT": return;
            }
            // Statements not handled above fail with 102. This includes BEGIN TRY/END TRY blocks,
            // whose TRY becomes a statement of its own here; SQL Server runs them.
            throw new SqlError(102, $"Incorrect syntax near '{t[a].T}'.");
        }

        /// <summary>INSERT [INTO] t SELECT/VALUES/EXEC without a column list: SQL Server fills the columns other than
        /// the identity column (unless IDENTITY_INSERT is on). Gives where the list belongs and the list, or null.</summary>
        int ColumnsAt(Ctx c, int a, int b, out string cols)
        {
            var t = c.T; int i = a + 1; cols = null;
            if (i < b && t[i].Is("INTO")) i++;
            while (i + 2 < b && t[i + 1].IsOp(".")) { i += 2; if (t[i].IsOp(".")) i++; } // [db].[dbo].t, db..t
            int at = i + 1;
            if (at >= b || t[at].Is("DEFAULT") || t[at].IsOp("(") && !(at + 1 < b && (t[at + 1].Is("SELECT") || t[at + 1].Is("WITH")))) return at;
            string table = t[i].K == TK.Var ? (c.Vars.TryGetValue(t[i].T, out var v) ? v.Table : null) : t[i].T.ToLowerInvariant();
            if (table == null || identityInsert.Contains(table)) return at;
            cols = Guard(() =>
            {
                using var cmd = new NpgsqlCommand("SELECT string_agg(quote_ident(attname), ', ' ORDER BY attnum) FILTER (WHERE attidentity = ''), " +
                    "bool_or(attidentity <> '') FROM pg_attribute WHERE attrelid = to_regclass(quote_ident(@t)) AND attnum > 0 AND NOT attisdropped", Conn);
                cmd.Parameters.AddWithValue("t", table);
                using var r = cmd.ExecuteReader();
                return r.Read() && !r.IsDBNull(1) && r.GetBoolean(1) && !r.IsDBNull(0) ? " (" + r.GetString(0) + ")" : null;
            });
            return at;
        }

        /// <summary>'' in a UNION column takes the column's type: 0, false, 1900-01-01 or ''.</summary>
        string Blanks(Translator tr, string sql)
        {
            if (tr.Blanks == null) return sql;
            var blanks = tr.Blanks; tr.Blanks = null;
            string probe = System.Text.RegularExpressions.Regex.Replace(sql, "\u0001\\d+\u0001", "NULL");
            var types = new List<string>();
            Guard(() =>
            {
                using var cmd = new NpgsqlCommand($"SELECT * FROM ({probe}) q LIMIT 0", Conn);
                using var r = cmd.ExecuteReader();
                for (int i = 0; i < r.FieldCount; i++) types.Add(r.GetDataTypeName(i));
                return 0;
            });
            for (int k = 0; k < blanks.Count; k++)
            {
                string ty = blanks[k] < types.Count ? types[blanks[k]] : "text";
                string v = ty.StartsWith("boolean") ? "false" : ty.StartsWith("timestamp") || ty == "date" ? "'1900-01-01'"
                    : "smallint integer bigint numeric real double".Split(' ').Any(ty.StartsWith) ? "0" : "''";
                sql = sql.Replace($"\u0001{k}\u0001", v);
            }
            return sql;
        }

        bool Cond(Stmt s, Ctx c) => Eval(c.Tr, s.CondA, s.CondB, null) is bool ok ? ok
            : Convert.ToBoolean(Eval(c.Tr, s.CondA, s.CondB, "boolean"));

        void Declare(int a, int b, Ctx c)
        {
            var t = c.T; var tr = c.Tr;
            foreach (var (p, q) in tr.Split(a + 1, b))
            {
                string name = t[p].T; int i = p + 1;
                if (t[i].Is("AS")) i++;
                if (t[i].Is("TABLE"))
                {
                    // A table variable is a temporary table inside the PostgreSQL transaction, so
                    // ROLLBACK undoes its rows, and even its creation. In SQL Server, table
                    // variables keep their rows through a rollback.
                    string table = $"_tv_{name.TrimStart('@').ToLowerInvariant()}_{++tvCounter}";
                    Run($"CREATE TEMP TABLE {Translator.Q(table)} ({TableBody(t, i + 1, tr, out var cols)})");
                    foreach (var col in cols) localNames[col.Name.ToLowerInvariant()] = (col.Name, col.Type);
                    c.Tables.Add(table);
                    c.Vars[name] = new Var { Table = table };
                    continue;
                }
                if (t[i].U == "CURSOR") throw new SqlError(50000, "Cursors are not supported by this server.");
                var ty = SqlTypeName.Parse(t, ref i, false);
                var v = new Var { Pg = ty.Pg, Typed = true };
                if (i < q && t[i].IsOp("=")) v.Value = Eval(tr, i + 1, q, ty.Pg);
                c.Vars[name] = v;
            }
        }

        void Set(int a, int b, Ctx c)
        {
            var t = c.T;
            if (t[a + 1].K == TK.Var)
            {
                string name = t[a + 1].T; int i = a + 2;
                if (!c.Vars.TryGetValue(name, out var v)) throw new SqlError(137, $"Must declare the scalar variable \"{name}\".");
                string op = t[i].IsOp("=") ? null : t[i].T;
                i += op == null ? 1 : 2;
                string e = c.Tr.Expr(i, b);
                if (op != null) e = $"{VarSql(c.Vars, name)} {op} ({e})";
                string sql = $"SELECT CAST(({e}) AS {v.Pg})";
                // @@ROWCOUNT is left as the previous statement set it, whereas SQL Server sets it
                // to 1 after a simple SET assignment.
                v.Value = Guard(() => { using var cmd = new NpgsqlCommand(sql, Conn); var x = cmd.ExecuteScalar(); return x is DBNull ? null : x is DateOnly d ? d.ToDateTime(TimeOnly.MinValue) : x; });
                return;
            }
            // Only NOCOUNT and IDENTITY_INSERT are acted on. Other options, such as XACT_ABORT,
            // ANSI_WARNINGS or DATEFORMAT, change nothing, so dates are always read day first, as
            // fixed by the connection's datestyle.
            string opt = t[a + 1].U;
            if (opt == "NOCOUNT") noCount = t[b - 1].Is("ON");
            else if (opt == "IDENTITY_INSERT")
            {
                string table = t[b - 2].T.ToLowerInvariant();
                // Any number of tables may have IDENTITY_INSERT on at once here, whereas SQL
                // Server allows one table per session and refuses a second with error 8107.
                if (t[b - 1].Is("ON")) identityInsert.Add(table); else { identityInsert.Remove(table); Reseed(table); }
            }
        }

        /// <summary>After rows were inserted with their own identity values, the next generated value follows the highest.</summary>
        void Reseed(string table)
        {
            string q = Translator.Q(table);
            using var cmd = new NpgsqlCommand("SELECT attname FROM pg_attribute WHERE attrelid = to_regclass(@t) AND attidentity <> ''", Conn);
            cmd.Parameters.AddWithValue("t", "public." + q);
            if (!(cmd.ExecuteScalar() is string col)) return;
            string seq = $"pg_get_serial_sequence('public.{q.Replace("'", "''")}', {Translator.Lit(col)})";
            Run($"SELECT CASE WHEN max({Translator.Q(col)}) IS NULL THEN setval({seq}, (SELECT seqstart FROM pg_sequence WHERE seqrelid = {seq}::regclass), false) " +
                $"ELSE setval({seq}, max({Translator.Q(col)})) END FROM {q}");
        }

        /// <summary>Column definitions in parentheses starting at t[open]; returns the PostgreSQL text.</summary>
        static string TableBody(List<Tok> t, int open, Translator tr, out List<(string Name, string Type, string Pg)> cols)
        {
            cols = new List<(string, string, string)>();
            var toks = new List<Tok>();
            foreach (var (p, q) in tr.Split(open + 1, tr.Match(open)))
            {
                if (toks.Count > 0) toks.Add(new Tok(TK.Op, ","));
                var u = t[p].K == TK.Word ? t[p].U : "";
                if (u == "INDEX") { if (toks.Count > 0) toks.RemoveAt(toks.Count - 1); continue; }
                if (u == "CONSTRAINT" || u == "PRIMARY" || u == "UNIQUE" || u == "FOREIGN" || u == "CHECK")
                    toks.AddRange(Translator.DdlFilter(t, p, q));
                else
                {
                    var ty = Translator.ColumnDef(t, p, q, toks);
                    cols.Add((t[p].T, ty.TSql, ty.Pg));
                }
            }
            return new Translator(toks, n => throw new SqlError(137, $"Must declare the scalar variable \"{n}\".")).Expr(0, toks.Count);
        }

        // ---- procedures ----
        class Capture : ISink
        {
            public List<List<object[]>> Sets = new List<List<object[]>>();
            public void Result(List<Column> cols, List<object[]> rows) => Sets.Add(rows);
            public void Done(int curCmd, long count, bool hasCount, bool inProc) { }
            public void Info(string message) { }
            public void Env(int type, string newValue, string oldValue) { }
            public void Tx(int type) { }
        }

        /// <summary>EXEC proc args, EXEC (@sql), EXEC sp_executesql @stmt, N'@p ...', @p = v.</summary>
        void ExecCall(int a, int b, Ctx c, ISink sink)
        {
            var t = c.T; var tr = c.Tr;
            int i = a + 1;
            if (t[i].IsOp("("))
            {
                var sql = Convert.ToString(Eval(tr, i + 1, tr.Match(i), null));
                Batch(sql, NewVars(), sink);
                return;
            }
            // The status variable is skipped and never assigned, so it keeps its earlier value.
            if (t[i].K == TK.Var && t[i + 1].IsOp("=")) i += 2; // EXEC @status = proc
            var name = new StringBuilder();
            while (i < b && (t[i].K == TK.Word || t[i].K == TK.QIdent || t[i].IsOp(".")) && !(name.Length > 0 && !t[i].IsOp(".") && !t[i - 1].IsOp(".")))
                name.Append(t[i++].T);
            var positional = new List<object>(); var named = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            foreach (var (p, q0) in tr.Split(i, b))
            {
                int q = q0;
                // OUTPUT only marks the argument's end here. CallProc runs with its own variables,
                // so nothing is copied back to the caller's variable, unlike SQL Server.
                if (t[q - 1].Is("OUTPUT") || t[q - 1].U == "OUT") q--;
                if (t[p].K == TK.Var && p + 1 < q && t[p + 1].IsOp("="))
                { if (!t[p + 2].Is("DEFAULT")) named[t[p].T] = Eval(tr, p + 2, q, null); }
                else positional.Add(t[p].Is("DEFAULT") ? DBNull.Value : Eval(tr, p, q, null));
            }
            string proc = name.ToString();
            if (proc.Split('.').Last().Trim('[', ']').Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            {
                var vars = NewVars();
                // The parameter definition string is ignored. The named values become untyped
                // variables, so undeclared or wrongly typed parameters raise no error, and OUTPUT
                // parameters return nothing, unlike SQL Server.
                foreach (var kv in named) vars[kv.Key] = new Var { Value = kv.Value };
                Batch(Convert.ToString(positional[0]), vars, sink);
                return;
            }
            CallProc(proc, positional, named, sink);
        }

        /// <summary>Runs a stored procedure kept by CREATE PROCEDURE.</summary>
        public void CallProc(string proc, List<object> positional, Dictionary<string, object> named, ISink sink)
        {
            string key = proc.Split('.').Last().Trim('[', ']', '"').ToLowerInvariant();
            string paramText = null, body = null;
            Guard(() =>
            {
                using var cmd = new NpgsqlCommand("SELECT params, body FROM tsql.procs WHERE name OPERATOR(pg_catalog.=) @n", Conn);
                cmd.Parameters.AddWithValue("n", key);
                using var r = cmd.ExecuteReader();
                if (r.Read()) { paramText = r.GetString(0); body = r.GetString(1); }
                return 0;
            });
            if (body == null) throw new SqlError(2812, $"Could not find stored procedure '{proc}'.");
            var vars = NewVars();
            var pt = Lexer.Tokenize(paramText);
            var ptr = new Translator(pt, n => throw new SqlError(137, $"Must declare the scalar variable \"{n}\"."));
            int idx = 0;
            // Only declared parameters are read. Extra positional arguments, and named ones that
            // match no parameter, are ignored, where SQL Server raises error 8144 or 8145.
            foreach (var (p, q) in ptr.Split(0, pt.Count))
            {
                string pname = pt[p].T; int i = p + 1;
                if (pt[i].Is("AS")) i++;
                var ty = SqlTypeName.Parse(pt, ref i, false);
                object value = null; bool given = false;
                if (named.TryGetValue(pname, out var nv)) { value = nv; given = true; }
                else if (idx < positional.Count && !(positional[idx] is DBNull)) { value = positional[idx]; given = true; }
                if (!given && i < q && pt[i].IsOp("="))
                {
                    int e = i + 1; while (e < q && !(pt[e].Is("OUTPUT") || pt[e].U == "OUT" || pt[e].U == "READONLY")) e++;
                    value = Eval(ptr, i + 1, e, ty.Pg); given = true;
                }
                if (!given && !(idx < positional.Count))
                    throw new SqlError(201, $"Procedure or function '{proc}' expects parameter '{pname}', which was not supplied.");
                vars[pname] = new Var { Value = value is DBNull ? null : value, Pg = ty.Pg, Typed = true };
                idx++;
            }
            procDepth++;
            bool outerNoCount = noCount; // SET options inside a procedure end with it
            try { Batch(body, vars, sink); }
            finally { procDepth--; noCount = outerNoCount; }
        }

        // ---- DDL ----
        static bool IsWord(Tok k, params string[] w) => k.K == TK.Word && w.Contains(k.U);

        void Create(int a, int b, Ctx c)
        {
            var t = c.T; var tr = c.Tr;
            bool alter = t[a].Is("ALTER");
            int i = a + 1;
            if (t[i].Is("OR") && t[i + 1].Is("ALTER")) { i += 2; alter = true; }
            bool unique = false;
            while (IsWord(t[i], "UNIQUE", "CLUSTERED", "NONCLUSTERED")) { if (t[i].Is("UNIQUE")) unique = true; i++; }
            string what = t[i].U; i++;
            switch (what)
            {
                case "TABLE":
                    {
                        if (alter) { AlterTable(i, b, c); return; }
                        string name = ObjName(t, ref i, out string spelling);
                        bool temp = name.StartsWith("#");
                        Run($"CREATE {(temp ? "TEMP " : "")}TABLE {Translator.Q(name)} ({TableBody(t, i, tr, out var cols)})");
                        if (!temp) Record(name, cols.Select(x => (x.Name, x.Type)), spelling);
                        else foreach (var col in cols) localNames[col.Name.ToLowerInvariant()] = (col.Name, col.Type);
                        c.Sink.Done(0, 0, false, procDepth > 0);
                        return;
                    }
                case "VIEW":
                    {
                        string name = ObjName(t, ref i, out string spelling);
                        string colList = "";
                        if (t[i].IsOp("(")) { colList = tr.Expr(i, tr.Match(i) + 1); i = tr.Match(i) + 1; }
                        if (!t[i].Is("AS")) { while (!t[i].Is("AS")) i++; }
                        int e = b;
                        while (e > i && t[e - 1].IsOp(";")) e--;
                        // WITH CHECK OPTION is cut off, so updates through the view are not
                        // checked against its condition.
                        if (e - 3 > i && t[e - 3].Is("WITH") && t[e - 2].Is("CHECK")) e -= 3;
                        string sql = tr.Statement(i + 1, e);
                        var names = tr.Names; tr.Names = null;
                        // CREATE VIEW over an existing view replaces it, and ALTER VIEW creates a
                        // view that does not exist; SQL Server raises an error in both cases.
                        if (alter) Run($"DROP VIEW IF EXISTS {Translator.Q(name)}");
                        Run($"CREATE OR REPLACE VIEW {Translator.Q(name)} {colList} AS {sql}");
                        Record(name, (names ?? new List<string>()).Select(x => (x, (string)null)), spelling);
                        return;
                    }
                case "PROC":
                case "PROCEDURE":
                    {
                        string name = ObjName(t, ref i, out string spelling);
                        int asAt = i; while (!t[asAt].Is("AS")) asAt++;
                        int pa = i, pb = asAt;
                        if (pb > pa && t[pa].IsOp("(")) { pa++; pb = tr.Match(i); }
                        for (int w = pa; w < pb; w++) if (t[w].Is("WITH")) { pb = w; break; }
                        string ptext = pb > pa ? c.Src.Substring(t[pa].Pos, t[pb - 1].End - t[pa].Pos) : "";
                        string body = c.Src.Substring(t[asAt].End);
                        // The body is stored as text and parsed only when EXEC runs it, so syntax
                        // errors show up then. A second CREATE of the same name fails as a
                        // duplicate key (error 2627 through Translate), where SQL Server reports
                        // 2714.
                        Run("INSERT INTO tsql.procs (name, spelling, params, body) VALUES (" +
                            $"{Translator.Lit(name.ToLowerInvariant())}, {Translator.Lit(spelling)}, {Translator.Lit(ptext)}, {Translator.Lit(body)}) " +
                            (alter ? "ON CONFLICT (name) DO UPDATE SET params = EXCLUDED.params, body = EXCLUDED.body" : ""));
                        return;
                    }
                case "FUNCTION": CreateFunction(i, b, c); return;
                case "INDEX":
                    {
                        string ix = t[i++].T;
                        i++; // ON
                        string table = ObjName(t, ref i, out _);
                        var rest = new List<Tok>();
                        for (int k = i; k < b; k++)
                        {
                            if (t[k].Is("WITH") && k + 1 < b && t[k + 1].IsOp("(")) { k = tr.Match(k + 1); continue; }
                            if (t[k].Is("ON")) break;
                            rest.Add(t[k]);
                        }
                        var rtr = new Translator(rest, n => VarSql(c.Vars, n));
                        Run($"CREATE {(unique ? "UNIQUE " : "")}INDEX {Translator.Q(table + "_" + ix)} ON {Translator.Q(table)} {rtr.Expr(0, rest.Count)}");
                        return;
                    }
                case "SYNONYM":
                    {
                        // CREATE SYNONYM name FOR db.schema.table: the other database's table, reached through postgres_fdw as
                        // a foreign table of the same columns; its identity column is left for the other database to fill
                        // (postgres_fdw sends DEFAULT for a generated column).
                        string name = ObjName(t, ref i, out string spelling);
                        // The foreign table takes the target's columns as they are at this moment,
                        // so later column changes there are not seen. A SQL Server synonym
                        // resolves its target by name each time it is used.
                        string db = PgName(t[++i].T), table = ObjName(t, ref i, out _);
                        var cs = new NpgsqlConnectionStringBuilder(PgBase);
                        string srv = Translator.Q("db_" + db), cols;
                        var names = new List<(string, string)>();
                        using (var other = Open(db))
                        {
                            using (var cmd = new NpgsqlCommand("SELECT string_agg(quote_ident(attname) || ' ' || format_type(atttypid, atttypmod) || CASE WHEN attidentity <> '' " +
                                "THEN ' GENERATED ALWAYS AS (NULL) STORED' WHEN attcollation NOT IN (0, 100) THEN ' COLLATE ' || attcollation::regcollation ELSE '' END, ', ' ORDER BY attnum) " +
                                "FROM pg_attribute WHERE attrelid = to_regclass(quote_ident(@t)) AND attnum > 0 AND NOT attisdropped", other))
                            {
                                cmd.Parameters.AddWithValue("t", table);
                                cols = cmd.ExecuteScalar() as string ?? throw new SqlError(208, $"Invalid object name '{t[i - 1].T}'.");
                            }
                            using var rd = new NpgsqlCommand($"SELECT spelling, typ FROM tsql.cols WHERE tbl OPERATOR(pg_catalog.=) {Translator.Lit(table)} AND col <> ''", other).ExecuteReader();
                            while (rd.Read()) names.Add((rd.GetString(0), rd.IsDBNull(1) ? null : rd.GetString(1)));
                        }
                        Run($"CREATE EXTENSION IF NOT EXISTS postgres_fdw; CREATE SERVER IF NOT EXISTS {srv} FOREIGN DATA WRAPPER postgres_fdw OPTIONS " +
                            $"(host {Translator.Lit(cs.Host)}, port '{cs.Port}', dbname {Translator.Lit(db)}); CREATE USER MAPPING IF NOT EXISTS FOR CURRENT_USER " +
                            $"SERVER {srv} OPTIONS (user {Translator.Lit(cs.Username)}); CREATE FOREIGN TABLE {Translator.Q(name)} ({cols}) SERVER {srv} OPTIONS (table_name {Translator.Lit(table)})");
                        Record(name, names, spelling);
                        return;
                    }
                // A database that already exists is simply opened, with no error, whereas SQL
                // Server refuses CREATE DATABASE with error 1801.
                case "DATABASE": Open(t[i].T).Dispose(); return;
                // These are accepted and nothing is created. In particular, trigger bodies are
                // never stored or run.
                case "SCHEMA": case "TRIGGER": case "STATISTICS": case "LOGIN": case "USER": case "ROLE": return;
            }
            throw new SqlError(343, $"Unknown object type '{what}' used in a CREATE, DROP, or ALTER statement.");
        }

        static string ObjName(List<Tok> t, ref int i, out string spelling)
        {
            spelling = t[i].T; i++;
            while (i + 1 < t.Count && t[i].IsOp(".")) { spelling = t[i + 1].T; i += 2; }
            return spelling.ToLowerInvariant();
        }

        void AlterTable(int i, int b, Ctx c)
        {
            var t = c.T; var tr = c.Tr;
            string table = ObjName(t, ref i, out string spelling);
            string q = "ALTER TABLE " + Translator.Q(table) + " ";
            if (t[i].Is("WITH")) i += 2;
            // CHECK or NOCHECK CONSTRAINT changes nothing here, so constraints stay enforced.
            // After WITH NOCHECK ADD, PostgreSQL still checks existing rows, which SQL Server
            // skips.
            if (t[i].Is("CHECK") || t[i].Is("NOCHECK") || t[i].Is("SET")) return;
            if (t[i].Is("ADD"))
            {
                i++;
                // ADD [CONSTRAINT name] DEFAULT x FOR col
                int k = i; if (t[k].Is("CONSTRAINT")) k += 2;
                if (t[k].Is("DEFAULT"))
                {
                    // The constraint name is dropped, so a later ALTER TABLE ... DROP CONSTRAINT
                    // of that name fails in PostgreSQL, where SQL Server would remove the default.
                    int f = k; while (!t[f].Is("FOR")) f = tr.Next(f);
                    Run(q + $"ALTER COLUMN {Translator.Q(t[f + 1].T)} SET DEFAULT {tr.Expr(k + 1, f)}");
                    return;
                }
                var parts = new List<string>(); var cols = new List<(string, string)>();
                foreach (var (p, e) in tr.Split(i, b))
                {
                    if (IsWord(t[p], "CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK"))
                    {
                        var f = Translator.DdlFilter(t, p, e);
                        parts.Add("ADD " + new Translator(f, n => n).Expr(0, f.Count));
                    }
                    else
                    {
                        var toks = new List<Tok>();
                        var ty = Translator.ColumnDef(t, p, e, toks);
                        cols.Add((t[p].T, ty.TSql));
                        parts.Add("ADD COLUMN " + new Translator(toks, n => n).Expr(0, toks.Count));
                    }
                }
                Run(q + string.Join(", ", parts));
                if (cols.Count > 0) Record(table, cols, spelling);
                return;
            }
            if (t[i].Is("ALTER") && t[i + 1].Is("COLUMN"))
            {
                string col = t[i + 2].T; int k = i + 3;
                var ty = SqlTypeName.Parse(t, ref k, false);
                string sql = q + $"ALTER COLUMN {Translator.Q(col)} TYPE {ty.Pg}{ty.Collate} USING {Translator.Q(col)}::{ty.Pg}";
                if (k < b && t[k].Is("NOT")) sql += $", ALTER COLUMN {Translator.Q(col)} SET NOT NULL";
                else if (k < b && t[k].Is("NULL")) sql += $", ALTER COLUMN {Translator.Q(col)} DROP NOT NULL";
                Run(sql);
                Record(table, new[] { (col, ty.TSql) }, spelling);
                return;
            }
            Run(q + tr.Expr(i, b)); // DROP COLUMN / DROP CONSTRAINT
        }

        void Drop(int a, int b, Ctx c)
        {
            var t = c.T;
            string what = t[a + 1].U; int i = a + 2;
            bool ifExists = t[i].Is("IF") && t[i + 1].Is("EXISTS");
            if (ifExists) i += 2;
            foreach (var (p, q) in c.Tr.Split(i, b))
            {
                int k = p;
                string name = ObjName(t, ref k, out _);
                string ie = ifExists ? "IF EXISTS " : "";
                switch (what)
                {
                    case "TABLE": case "VIEW":
                        Run($"DROP {what} {ie}{Translator.Q(name)}");
                        if (!name.StartsWith("#")) Run($"DELETE FROM tsql.cols WHERE tbl OPERATOR(pg_catalog.=) {Translator.Lit(name)}");
                        NamesChanged();
                        break;
                    case "PROC": case "PROCEDURE":
                        if (Run($"DELETE FROM tsql.procs WHERE name OPERATOR(pg_catalog.=) {Translator.Lit(name)}") == 0 && !ifExists)
                            throw new SqlError(3701, $"Cannot drop the procedure '{name}', because it does not exist or you do not have permission.");
                        break;
                    case "FUNCTION": Run($"DROP FUNCTION {ie}{Translator.Q(name)}"); break;
                    case "INDEX":
                        {
                            string table = k < q && t[k].Is("ON") ? t[q - 1].T : null;
                            if (table == null && t[p + 1].IsOp(".")) { table = t[p].T; name = t[q - 1].T.ToLowerInvariant(); }
                            Run($"DROP INDEX {ie}{Translator.Q((table ?? "") + (table != null ? "_" : "") + name)}");
                            break;
                        }
                    // DROP of any other kind, such as SYNONYM, SCHEMA, TRIGGER or DATABASE, does
                    // nothing and raises no error.
                    default: return;
                }
            }
        }

        /// <summary>CREATE FUNCTION: inline and multi-statement table-valued functions, and scalar functions of one RETURN.</summary>
        void CreateFunction(int i, int b, Ctx c)
        {
            var t = c.T;
            string name = ObjName(t, ref i, out string spelling);
            int close = c.Tr.Match(i);
            var ps = new List<(string Name, SqlTypeName Type)>();
            foreach (var (p, q) in c.Tr.Split(i + 1, close))
            {
                int k = p + 1; if (t[k].Is("AS")) k++;
                ps.Add((t[p].T, SqlTypeName.Parse(t, ref k, false)));
            }
            i = close + 1;
            if (!t[i].Is("RETURNS")) throw new SqlError(102, "Incorrect syntax near CREATE FUNCTION: RETURNS expected.");
            i++;
            string sig = $"{Translator.Q(name)}({string.Join(", ", ps.Select(p => p.Type.Pg))})";
            Func<string, string> asParams = n =>
            {
                int k = ps.FindIndex(p => p.Name.Equals(n, StringComparison.OrdinalIgnoreCase));
                if (k < 0) throw new SqlError(137, $"Must declare the scalar variable \"{n}\".");
                return $"${k + 1}";
            };
            var tr = new Translator(t, asParams);
            if (t[i].Is("TABLE"))
            {
                i++;
                while (t[i].Is("AS") || t[i].Is("WITH") || t[i].U == "SCHEMABINDING" || t[i].Is("RETURN")) i++;
                int e = b;
                while (e > i && t[e - 1].IsOp(";")) e--;
                while (t[i].IsOp("(") && c.Tr.Match(i) == e - 1) { i++; e--; }
                string body = tr.Statement(i, e);
                var names = tr.Names;
                // the column types come from PostgreSQL: run the query once with NULL parameters
                var probe = new Translator(t, n => { int k = ps.FindIndex(p => p.Name.Equals(n, StringComparison.OrdinalIgnoreCase)); return k < 0 ? asParams(n) : $"CAST(NULL AS {ps[k].Type.Pg})"; });
                string probeSql = probe.Statement(i, e);
                var cols = new List<string>();
                Guard(() =>
                {
                    using var cmd = new NpgsqlCommand($"SELECT * FROM ({probeSql}) q LIMIT 0", Conn);
                    using var r = cmd.ExecuteReader();
                    for (int k = 0; k < r.FieldCount; k++)
                        cols.Add($"{Translator.Q(r.GetName(k))} {(r.GetDataTypeName(k) == "unknown" ? "text" : r.GetDataTypeName(k))}");
                    return 0;
                });
                Run($"DROP FUNCTION IF EXISTS {sig}");
                Run($"CREATE FUNCTION {sig} RETURNS TABLE ({string.Join(", ", cols)}) LANGUAGE sql STABLE AS $fn$ {body} $fn$");
                Record(name, (names ?? new List<string>()).Select(x => (x, (string)null)), spelling);
                return;
            }
            if (t[i].K == TK.Var)
            {
                // RETURNS @t TABLE (...) AS BEGIN INSERT INTO @t SELECT ... RETURN END
                string tv = t[i].T; i += 2;
                string colsSql = TableBody(t, i, c.Tr, out var cols).Replace(SqlTypeName.Ci, ""); // no COLLATE in RETURNS TABLE
                i = c.Tr.Match(i) + 1;
                while (t[i].Is("AS") || t[i].Is("WITH") || t[i].U == "SCHEMABINDING") i++;
                var stmts = new Parser(t.GetRange(0, b), c.Tr, i).All();
                var sb = new StringBuilder("#variable_conflict use_column\nBEGIN\n");
                var block = stmts.Last();
                foreach (var s in block.Body ?? new List<Stmt>())
                {
                    // A multi-statement table-valued function may contain only INSERT INTO its own
                    // table variable and RETURN; SQL Server allows any statement that has no side
                    // effects there.
                    if (s.Kind != "SQL") throw new SqlError(50000, "Only INSERT INTO @table SELECT ... and RETURN are supported in table-valued functions.");
                    if (t[s.A].Is("RETURN")) break;
                    int k = s.A + 1; if (t[k].Is("INTO")) k++;
                    if (!t[k].T.Equals(tv, StringComparison.OrdinalIgnoreCase)) throw new SqlError(50000, "Only INSERT INTO @table SELECT ... is supported in table-valued functions.");
                    k++;
                    // the rows take the declared column types (plpgsql wants them exact); columns not listed are NULL
                    var listed = new List<string>();
                    if (t[k].IsOp("(")) { for (int x = k + 1; x < c.Tr.Match(k); x++) if (t[x].IsName) listed.Add(t[x].T.ToLowerInvariant()); k = c.Tr.Match(k) + 1; }
                    var outCols = cols.Select((col, x) =>
                    {
                        int at = listed.Count == 0 ? x : listed.IndexOf(col.Name.ToLowerInvariant());
                        return at < 0 ? $"NULL::{col.Pg}" : $"q.c{at}::{col.Pg}";
                    });
                    int width = listed.Count == 0 ? cols.Count : listed.Count;
                    sb.Append($"RETURN QUERY SELECT {string.Join(", ", outCols)} FROM ({tr.Statement(k, s.B)}) AS q({string.Join(", ", Enumerable.Range(0, width).Select(x => "c" + x))});\n");
                    tr.Names = null;
                }
                sb.Append("RETURN;\nEND");
                Run($"DROP FUNCTION IF EXISTS {sig}");
                Run($"CREATE FUNCTION {sig} RETURNS TABLE ({colsSql}) LANGUAGE plpgsql STABLE AS $fn$ {sb} $fn$");
                Record(name, cols.Select(x => (x.Name, x.Type)), spelling);
                return;
            }
            {
                // RETURNS type AS BEGIN RETURN expr END
                var ty = SqlTypeName.Parse(t, ref i, false);
                while (t[i].Is("AS") || t[i].Is("WITH") || t[i].U == "SCHEMABINDING") i++;
                if (t[i].Is("BEGIN")) i++;
                int e = b; if (t[e - 1].Is("END")) e--;
                while (e > i && t[e - 1].IsOp(";")) e--;
                if (!t[i].Is("RETURN")) throw new SqlError(50000, "Only scalar functions of one RETURN are supported.");
                Run($"DROP FUNCTION IF EXISTS {sig}");
                Run($"CREATE FUNCTION {sig} RETURNS {ty.Pg} LANGUAGE sql STABLE AS $fn$ SELECT CAST(({tr.Expr(i + 1, e)}) AS {ty.Pg}) $fn$");
            }
        }

        /// <summary>BACKUP DATABASE x TO DISK = 'file': written by pg_dump (Windows paths are mapped to this machine).</summary>
        void Backup(int a, int b, Ctx c)
        {
            var t = c.T;
            int i = a + 2;
            string db = t[i].K == TK.Var ? Convert.ToString(Eval(c.Tr, i, i + 1, null)) : t[i].T;
            while (!t[i].IsOp("=")) i++;
            int e = i + 1; while (e < b && !t[e].Is("WITH")) e = c.Tr.Next(e);
            string file = Convert.ToString(Eval(c.Tr, i + 1, e, null));
            string path = file.Replace('\\', '/');
            if (path.Length > 1 && path[1] == ':') path = path.Substring(2);
            if (!Path.IsPathRooted(path) || !Directory.Exists(Path.GetDirectoryName(path)))
            {
                string dir = Environment.GetEnvironmentVariable("SQLSTUB_BACKUP_DIR") ?? Path.Combine(Path.GetTempPath(), "brirobex", "backup");
                Directory.CreateDirectory(dir);
                path = Path.Combine(dir, Path.GetFileName(path));
            }
            var cs = new NpgsqlConnectionStringBuilder(PgBase);
            var psi = new ProcessStartInfo(Environment.GetEnvironmentVariable("PG_DUMP") ?? "pg_dump")
            {
                RedirectStandardError = true, UseShellExecute = false
            };
            // pg_dump writes a plain SQL script and replaces any file of that name. SQL Server
            // writes its own backup format and by default appends a new backup set; the WITH
            // options are ignored here.
            foreach (var arg in new[] { "-h", cs.Host, "-p", cs.Port.ToString(), "-U", cs.Username, "-f", path, PgName(db) }) psi.ArgumentList.Add(arg);
            if (cs.Password != null) psi.Environment["PGPASSWORD"] = cs.Password;
            using var proc = Process.Start(psi);
            string err = proc.StandardError.ReadToEnd();
            proc.WaitForExit();
            if (proc.ExitCode != 0) throw new SqlError(3201, $"Cannot open backup device '{file}'. {err.Trim()}");
            c.Sink.Info($"BACKUP DATABASE successfully processed ({path}).");
        }
    }
}
