// Stand-in for Microsoft SQL Server, which can't run here. A small TDS server that System.Data.SqlClient connects
// to unchanged: it answers PRELOGIN (no encryption) and LOGIN7, runs SQL batches, RPC calls (sp_executesql with
// typed parameters, stored procedures by name) and transaction requests, translating each T-SQL statement to
// PostgreSQL (Translator.cs, Engine.cs, tsql.sql) and handing it on to a PostgreSQL server, one PostgreSQL
// database per SQL Server database (created on first use).
//
//   SqlServer [--port 1433] [--pg "Host=127.0.0.1;Port=5432;Username=postgres"]    serve on 127.0.0.1
//   SqlServer --load <database> <file.sql>...    run T-SQL script files (batches separated by GO lines)
//   SqlServer --exec <database> "<T-SQL>"        run one batch and print its results
// The PostgreSQL connection may also come from the environment variable SQLSTUB_PG.
// SQLSTUB_TRACE=1 prints every statement as sent to PostgreSQL.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;

namespace SqlServerStandIn
{
    /// <summary>
    /// Unlike SQL Server, it binds only to the loopback address and starts one background thread
    /// per connection, while the --load and --exec modes run batches straight through the engine
    /// with no TDS exchange at all.
    /// </summary>
    public static class Program
    {
        public static int Main(string[] args)
        {
            int port = 1433;
            Engine.PgBase = Environment.GetEnvironmentVariable("SQLSTUB_PG") ?? Engine.PgBase;
            string mode = null; var rest = new List<string>();
            for (int i = 0; i < args.Length; i++)
            {
                switch (args[i])
                {
                    case "--port": port = int.Parse(args[++i]); break;
                    case "--pg": Engine.PgBase = args[++i]; break;
                    case "--load": case "--exec": mode = args[i]; break;
                    default: rest.Add(args[i]); break;
                }
            }
            if (mode != null)
            {
                if (rest.Count < 2) { Console.Error.WriteLine("usage: SqlServer --load <database> <file.sql>... | --exec <database> \"<T-SQL>\""); return 2; }
                var sink = new ConsoleSink { Print = mode == "--exec" };
                using var eng = new Engine(rest[0]);
                var batches = mode == "--exec" ? rest.Skip(1).Select(s => ("command line", s))
                    : rest.Skip(1).SelectMany(f => Regex.Split(File.ReadAllText(f), @"^[ \t]*GO[ \t]*\r?$", RegexOptions.Multiline | RegexOptions.IgnoreCase).Select(b => (f, b)));
                foreach (var (file, batch) in batches)
                {
                    if (batch.Trim().Length == 0) continue;
                    try { eng.Batch(batch, Engine.NewVars(), sink); }
                    catch (Exception e)
                    {
                        Console.Error.WriteLine($"{file}: error {(e as SqlError)?.Number ?? 50000}: {(e is SqlError ? e.Message : e.ToString())}\n--- in batch:\n{batch.Trim()}");
                        return 1;
                    }
                }
                return 0;
            }
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}, PostgreSQL: {Engine.PgBase}");
            while (true)
            {
                var client = listener.AcceptTcpClient();
                client.NoDelay = true;
                new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
            }
        }
    }

    class ConsoleSink : ISink
    {
        public bool Print;
        public void Result(List<Column> cols, List<object[]> rows)
        {
            if (!Print) return;
            Console.WriteLine(string.Join("\t", cols.Select(c => c.Name + ":" + c.Type)));
            foreach (var r in rows) Console.WriteLine(string.Join("\t", r.Select(v => v == null ? "NULL" : v is byte[] b ? "0x" + Convert.ToHexString(b) : Convert.ToString(v, CultureInfo.InvariantCulture))));
        }
        public void Done(int curCmd, long count, bool hasCount, bool inProc) { if (Print && hasCount) Console.WriteLine($"({count} rows)"); }
        public void Info(string message) => Console.WriteLine(message);
        public void Env(int type, string newValue, string oldValue) { }
        public void Tx(int type) { }
    }

    /// <summary>One client connection.</summary>
    class Session : ISink
    {
        readonly TcpClient client;
        TdsStream io; Engine eng; TokenWriter w;
        uint tdsVersion; bool inRpc;
        volatile bool busy;
        byte[] lastTx = new byte[8];
        static readonly bool trace = Environment.GetEnvironmentVariable("SQLSTUB_TRACE") == "1";

        public Session(TcpClient c) { client = c; }

        public void Run()
        {
            try
            {
                io = new TdsStream(client.GetStream());
                var msg = io.ReadMessage(out byte type, out byte status);
                if (msg != null && type == 0x12) { io.WriteMessage(4, Prelogin()); msg = io.ReadMessage(out type, out status); }
                if (msg == null || type != 0x10 || !Login(msg)) return;
                // an attention (message type 6) that comes while a request runs cancels it
                using var watch = new Timer(_ =>
                {
                    try
                    {
                        var peek = new byte[1];
                        var so = client.Client;
                        if (busy && so.Poll(0, SelectMode.SelectRead) && (so.Available == 0 || so.Receive(peek, 0, 1, SocketFlags.Peek) == 1 && peek[0] == 6))
                            eng.Cancel(); // attention, or the client has gone
                    }
                    catch (Exception) { }
                }, null, 200, 200);
                while ((msg = io.ReadMessage(out type, out status)) != null)
                {
                    w = new TokenWriter();
                    if (type == 6) { w.Done(0xFD, TokenWriter.DoneAttn, 0, 0); io.WriteMessage(4, w.Buf.ToArray()); continue; }
                    bool rpc = type == 3;
                    busy = true;
                    try
                    {
                        if ((status & 0x18) != 0)
                        {
                            if (trace) Console.Error.WriteLine("connection reset");
                            eng.Reset((status & 0x10) != 0);
                            w.EnvChangeBytes(18, new byte[0], new byte[0]);
                        }
                        switch (type)
                        {
                            case 1: Batch(msg); break;
                            case 3: Rpc(msg); break;
                            case 14: Tm(msg); break;
                            default: throw new SqlError(50000, $"TDS message type {type} is not supported.");
                        }
                    }
                    catch (Exception e)
                    {
                        var se = e as SqlError ?? (e is ArgumentOutOfRangeException ? new SqlError(102, "Incorrect syntax near the end of the statement.") : new SqlError(50000, e.Message));
                        if (!(e is SqlError)) Console.Error.WriteLine(e);
                        else if (trace) Console.Error.WriteLine($"error {se.Number}: {se.Message}");
                        w.Message(true, se.Number, 16, se.Message);
                        w.Done(rpc ? 0xFE : 0xFD, TokenWriter.DoneError, 0, 0);
                    }
                    inRpc = false; busy = false;
                    eng.Heal();
                    io.WriteMessage(4, w.Buf.ToArray());
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            catch (Exception e) { Console.Error.WriteLine(e); } // a failure ends this session, never the server
            finally { try { eng?.Dispose(); client.Close(); } catch (Exception) { } }
        }

        static string Short(object v) { var s = v is byte[] b ? $"<{b.Length} bytes>" : Convert.ToString(v, CultureInfo.InvariantCulture) ?? "NULL"; return s.Length > 100 ? s.Substring(0, 100) + "..." : s; }

        static byte[] Prelogin()
        {
            // VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS
            var opts = new (byte Token, byte[] Data)[] {
                (0, new byte[] { 14, 0, 0x03, 0xE8, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }), (3, new byte[0]), (4, new byte[] { 0 }) };
            var ms = new MemoryStream();
            int off = opts.Length * 5 + 1;
            foreach (var o in opts) { ms.WriteByte(o.Token); ms.WriteByte((byte)(off >> 8)); ms.WriteByte((byte)off); ms.WriteByte(0); ms.WriteByte((byte)o.Data.Length); off += o.Data.Length; }
            ms.WriteByte(0xFF);
            foreach (var o in opts) ms.Write(o.Data, 0, o.Data.Length);
            return ms.ToArray();
        }

        /// <summary>
        /// Only the database name is read from LOGIN7, and the user name and password are ignored,
        /// so any credentials log in, unlike SQL Server, which rejects a failed authentication with
        /// error 18456.
        /// </summary>
        bool Login(byte[] m)
        {
            tdsVersion = BitConverter.ToUInt32(m, 4);
            int packetSize = (int)BitConverter.ToUInt32(m, 8);
            string Field(int at) => Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, at), BitConverter.ToUInt16(m, at + 2) * 2);
            string db = Field(68);
            if (db.Length == 0) db = "master";
            w = new TokenWriter();
            try { eng = new Engine(db); }
            catch (Exception e)
            {
                Console.Error.WriteLine(e.Message);
                w.Message(true, 4060, 11, $"Cannot open database \"{db}\" requested by the login. The login failed. ({e.Message})");
                w.Done(0xFD, TokenWriter.DoneError, 0, 0);
                io.WriteMessage(4, w.Buf.ToArray());
                return false;
            }
            if (packetSize < 512 || packetSize > 32767) packetSize = 4096;
            if (trace) Console.Error.WriteLine($"login: TDS 0x{tdsVersion:X8}, packet size {packetSize}, database {db}");
            w.EnvChange(1, eng.Database, "master");
            w.Message(false, 5701, 0, $"Changed database context to '{eng.Database}'.");
            w.EnvChangeBytes(7, TokenWriter.Collation, new byte[0]);
            // The language is always reported as us_english, whatever the client asked for, where
            // SQL Server honours the language requested in the login.
            w.EnvChange(2, "us_english", "");
            w.Message(false, 5703, 0, "Changed language setting to us_english.");
            w.LoginAck();
            w.EnvChange(4, packetSize.ToString(CultureInfo.InvariantCulture), "4096");
            w.Done(0xFD, 0, 0, 0);
            io.WriteMessage(4, w.Buf.ToArray());
            io.PacketSize = packetSize;
            return true;
        }

        bool Headers => tdsVersion >= 0x72000000 || (tdsVersion & 0xFF) >= 0x72;

        void Batch(byte[] m)
        {
            var r = new TdsReader(m);
            if (Headers) r.SkipAllHeaders();
            string sql = Encoding.Unicode.GetString(m, r.P, m.Length - r.P);
            if (trace) Console.Error.WriteLine("batch: " + sql);
            eng.Batch(sql, Engine.NewVars(), this);
            w.Done(0xFD, 0, 0, 0);
        }

        void Rpc(byte[] m)
        {
            var r = new TdsReader(m);
            if (Headers) r.SkipAllHeaders();
            inRpc = true;
            while (r.More)
            {
                int nameLen = r.U16();
                // Of the procedure ids only 10 is accepted; SQL Server also serves the other ids,
                // such as sp_prepare and sp_execute, which this stub turns into error 2812.
                string proc = nameLen == 0xFFFF ? (r.U16() == 10 ? "sp_executesql" : "(procedure id)") : r.Unicode(nameLen);
                r.U16(); // option flags
                var ps = new List<(string Name, object Value, string Pg)>();
                while (r.More && r.B[r.P] != 0xFF && r.B[r.P] != 0xFE && r.B[r.P] != 0x80)
                {
                    string name = r.BVarChar();
                    // The status byte is dropped, so output parameters are never sent back to the
                    // client, as SQL Server would send them.
                    r.U8(); // status
                    var v = r.TypedValue(out string pg);
                    if (name.Length > 0 && name[0] != '@') name = "@" + name;
                    ps.Add((name, v, pg));
                }
                if (trace) Console.Error.WriteLine($"rpc {proc}: " + string.Join(", ", ps.Skip(proc == "sp_executesql" ? 2 : 0).Select(p => $"{p.Name}={Short(p.Value)}")));
                if (proc.Split('.').Last().Trim('[', ']').Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
                {
                    var vars = Engine.NewVars();
                    foreach (var p in ps.Skip(2))
                        vars[p.Name] = new Var { Value = p.Value, Pg = p.Pg, Typed = p.Value is DateTime || p.Value is TimeSpan };
                    if (trace) Console.Error.WriteLine("sql: " + ps[0].Value);
                    eng.Batch((string)ps[0].Value, vars, this);
                }
                else if (proc == "(procedure id)") throw new SqlError(2812, "Only sp_executesql is supported among the system procedures.");
                else
                    eng.CallProc(proc, new List<object>(), ps.ToDictionary(p => p.Name, p => p.Value, StringComparer.OrdinalIgnoreCase), this);
                // The return status is always 0 here, while SQL Server sends the value the
                // procedure actually returned.
                w.ReturnStatus(0);
                bool more = r.More;
                w.Done(0xFE, more ? TokenWriter.DoneMore : 0, 0xE0, 0);
                if (more) r.P++;
            }
        }

        void Tm(byte[] m)
        {
            var r = new TdsReader(m);
            if (Headers) r.SkipAllHeaders();
            int req = r.U16();
            switch (req)
            {
                // The isolation level and transaction name that a begin request carries are not
                // read, unlike SQL Server, which applies them.
                case 5: eng.Begin(); Tx(8); break;
                case 7:
                case 8:
                    {
                        r.BVarChar();
                        bool begin = r.More && (r.U8() & 1) != 0;
                        if (req == 7) eng.Commit(); else eng.Rollback();
                        Tx(req == 7 ? 9 : 10);
                        if (begin) { eng.Begin(); Tx(8); }
                        break;
                    }
                case 9: eng.Save(r.BVarChar()); break;
                // Distributed transaction requests, which SQL Server accepts when a transaction
                // coordinator is available, always fail here.
                default: throw new SqlError(8509, "Distributed transactions are not supported by this server.");
            }
            w.Done(0xFD, 0, 0, 0);
        }

        // ---- ISink ----
        public void Result(List<Column> cols, List<object[]> rows)
        {
            if (tdsVersion < 0x73000000 && (tdsVersion & 0xFF) < 0x73)
                foreach (var c in cols)
                {
                    if (c.Type == SqlType.Date) c.Type = SqlType.DateTime;
                    else if (c.Type == SqlType.Time) { c.Type = SqlType.NVarChar; c.Length = -1; }
                }
            w.ColMetadata(cols);
            foreach (var row in rows) w.Row(cols, row);
        }

        public void Done(int curCmd, long count, bool hasCount, bool inProc) =>
            w.Done(inProc || inRpc ? 0xFF : 0xFD, TokenWriter.DoneMore | (hasCount ? TokenWriter.DoneCount : 0), curCmd, count);

        public void Info(string message) => w.Message(false, 0, 0, message);
        public void Env(int type, string newValue, string oldValue) => w.EnvChange(type, newValue, oldValue);

        public void Tx(int type)
        {
            if (type == 8) { lastTx = (byte[])eng.TxDescriptor.Clone(); w.EnvChangeBytes(8, lastTx, new byte[0]); }
            else w.EnvChangeBytes(type, new byte[0], lastTx);
        }
    }
}
