// Stand-in for Microsoft SQL Server: the TDS wire protocol (packets, login, tokens, SQL Server data types)
// as System.Data.SqlClient speaks it. The statements themselves go to Engine.cs, which hands them on to PostgreSQL.
using System;
using System.Collections.Generic;
using System.IO;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn
{
    /// <summary>Failure reported to the client as an ERROR token (SqlException with this number and message).</summary>
    public class SqlError : Exception
    {
        public int Number;
        public SqlError(int number, string message) : base(message) { Number = number; }
    }

    /// <summary>SQL Server type of a result column.</summary>
    public enum SqlType { Bit, TinyInt, SmallInt, Int, BigInt, Decimal, Real, Float, DateTime, Date, Time, NVarChar, NChar, VarBinary, Guid }

    public class Column
    {
        public string Name;
        public SqlType Type;
        public int Length;          // characters for NVarChar/NChar, -1 = MAX
        public byte Precision = 38, Scale;
    }

    /// <summary>Reads and writes TDS messages (a message is one or more packets of PacketSize bytes).</summary>
    public class TdsStream
    {
        readonly Stream s;
        public int PacketSize = 4096;
        public TdsStream(Stream stream) { s = stream; }

        public byte[] ReadMessage(out byte type, out byte status)
        {
            var ms = new MemoryStream();
            var h = new byte[8];
            type = 0; status = 0;
            bool first = true;
            while (true)
            {
                if (!ReadFull(h, 8)) return null;
                if (first) { type = h[0]; status = h[1]; first = false; }
                int len = (h[2] << 8) | h[3];
                var body = new byte[len - 8];
                if (!ReadFull(body, body.Length)) return null;
                ms.Write(body, 0, body.Length);
                if ((h[1] & 1) != 0) return ms.ToArray();
            }
        }

        bool ReadFull(byte[] b, int n)
        {
            int got = 0;
            while (got < n) { int r = s.Read(b, got, n - got); if (r <= 0) return false; got += r; }
            return true;
        }

        public void WriteMessage(byte type, byte[] data)
        {
            int max = PacketSize - 8, off = 0; byte id = 1;
            do
            {
                int n = Math.Min(max, data.Length - off);
                var p = new byte[n + 8];
                p[0] = type; p[1] = (byte)(off + n >= data.Length ? 1 : 0);
                // Bytes 4–5 (SPID) and 7 (window) of every packet header are left at zero here,
                // whereas SQL Server puts the session's SPID in bytes 4–5.
                p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8); p[6] = id++;
                Buffer.BlockCopy(data, off, p, 8, n);
                s.Write(p, 0, p.Length);
                off += n;
            } while (off < data.Length);
            s.Flush();
        }
    }

    /// <summary>Builds the token stream of one response.</summary>
    public class TokenWriter
    {
        public readonly MemoryStream Buf = new MemoryStream();
        public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 }; // SQL_Latin1_General_CP1_CI_AS
        public bool InTransaction;

        public void U8(int v) => Buf.WriteByte((byte)v);
        public void U16(int v) { U8(v); U8(v >> 8); }
        public void U32(long v) { U16((int)(v & 0xFFFF)); U16((int)(v >> 16)); }
        public void U64(long v) { U32(v & 0xFFFFFFFF); U32(v >> 32); }
        public void Bytes(byte[] b) => Buf.Write(b, 0, b.Length);
        public void BVarChar(string t) { t ??= ""; U8(t.Length); Bytes(Encoding.Unicode.GetBytes(t)); }
        public void UsVarChar(string t) { t ??= ""; U16(t.Length); Bytes(Encoding.Unicode.GetBytes(t)); }

        /// <summary>Writes a token whose body length comes first as two bytes.</summary>
        void Sized(int token, Action body)
        {
            U8(token);
            long at = Buf.Position; U16(0);
            body();
            long end = Buf.Position; Buf.Position = at; U16((int)(end - at - 2)); Buf.Position = end;
        }

        public void EnvChange(int type, string newValue, string oldValue) =>
            Sized(0xE3, () => { U8(type); BVarChar(newValue); BVarChar(oldValue); });
        public void EnvChangeBytes(int type, byte[] newValue, byte[] oldValue) =>
            Sized(0xE3, () => { U8(type); U8(newValue.Length); Bytes(newValue); U8(oldValue.Length); Bytes(oldValue); });

        public void Message(bool error, int number, int cls, string text, string proc = "") =>
            Sized(error ? 0xAA : 0xAB, () => { U32(number); U8(1); U8(cls); UsVarChar(text); BVarChar("SQLSTANDIN"); BVarChar(proc); U32(1); });

        public void LoginAck() => Sized(0xAD, () =>
        {
            // One fixed TDS version and program version are acknowledged whatever the client's
            // login asked for, whereas SQL Server answers according to the TDS version the client
            // requested.
            U8(1); Bytes(new byte[] { 0x74, 0, 0, 4 }); BVarChar("Microsoft SQL Server"); Bytes(new byte[] { 14, 0, 0x03, 0xE8 });
        });

        public const int DoneMore = 1, DoneError = 2, DoneInXact = 4, DoneCount = 0x10, DoneAttn = 0x20;
        public void Done(int token, int status, int curCmd, long count)
        {
            U8(token); U16(status | (InTransaction ? DoneInXact : 0)); U16(curCmd); U64(count);
        }
        public void ReturnStatus(int v) { U8(0x79); U32(v); }

        public void ColMetadata(List<Column> cols)
        {
            U8(0x81); U16(cols.Count);
            foreach (var c in cols)
            {
                // Every column gets the same flags, nullable among them, and user type 0. SQL
                // Server sets the flags per column, leaving NOT NULL columns non-nullable and
                // marking identity columns.
                U32(0); U16(0x0001 | 0x0008);
                switch (c.Type)
                {
                    case SqlType.Bit: U8(0x68); U8(1); break;
                    case SqlType.TinyInt: U8(0x26); U8(1); break;
                    case SqlType.SmallInt: U8(0x26); U8(2); break;
                    case SqlType.Int: U8(0x26); U8(4); break;
                    case SqlType.BigInt: U8(0x26); U8(8); break;
                    case SqlType.Real: U8(0x6D); U8(4); break;
                    case SqlType.Float: U8(0x6D); U8(8); break;
                    case SqlType.DateTime: U8(0x6F); U8(8); break;
                    case SqlType.Date: U8(0x28); break;
                    case SqlType.Time: U8(0x29); U8(7); break;
                    case SqlType.Guid: U8(0x24); U8(16); break;
                    // Decimal columns always announce 17 bytes, here and in Row, whereas SQL
                    // Server sizes them by precision (5, 9, 13 or 17 bytes).
                    case SqlType.Decimal: U8(0x6A); U8(17); U8(c.Precision); U8(c.Scale); break;
                    // Every string column carries the single collation above, whereas SQL Server
                    // sends each column's own collation.
                    case SqlType.NVarChar: U8(0xE7); U16(c.Length < 0 ? 0xFFFF : c.Length * 2); Bytes(Collation); break;
                    case SqlType.NChar: U8(0xEF); U16(c.Length * 2); Bytes(Collation); break;
                    // VARBINARY columns are always announced as varbinary(max), whatever their
                    // declared length, unlike SQL Server, which sends the column's declared
                    // maximum length.
                    case SqlType.VarBinary: U8(0xA5); U16(0xFFFF); break;
                }
                BVarChar(c.Name);
            }
        }

        static readonly DateTime Base1900 = new DateTime(1900, 1, 1);

        public void Row(List<Column> cols, object[] row)
        {
            U8(0xD1);
            for (int i = 0; i < cols.Count; i++)
            {
                var c = cols[i]; var v = row[i];
                if (v == null || v is DBNull)
                {
                    if (c.Type == SqlType.VarBinary || (c.Type == SqlType.NVarChar && c.Length < 0)) U64(-1);
                    else if (c.Type == SqlType.NVarChar || c.Type == SqlType.NChar) U16(0xFFFF);
                    else U8(0);
                    continue;
                }
                switch (c.Type)
                {
                    case SqlType.Bit: U8(1); U8(Convert.ToBoolean(v) ? 1 : 0); break;
                    case SqlType.TinyInt: U8(1); U8(Convert.ToByte(v)); break;
                    case SqlType.SmallInt: U8(2); U16(Convert.ToInt16(v)); break;
                    case SqlType.Int: U8(4); U32(Convert.ToInt32(v)); break;
                    case SqlType.BigInt: U8(8); U64(Convert.ToInt64(v)); break;
                    case SqlType.Real: U8(4); Bytes(BitConverter.GetBytes(Convert.ToSingle(v))); break;
                    case SqlType.Float: U8(8); Bytes(BitConverter.GetBytes(Convert.ToDouble(v))); break;
                    case SqlType.DateTime:
                        {
                            var d = (DateTime)v;
                            int days = (int)Math.Floor((d - Base1900).TotalDays);
                            long ticks300 = (long)Math.Round((d - Base1900.AddDays(days)).Ticks * 300.0 / TimeSpan.TicksPerSecond);
                            if (ticks300 >= 300L * 86400) { days++; ticks300 = 0; }
                            U8(8); U32(days); U32(ticks300); break;
                        }
                    case SqlType.Date:
                        {
                            int days = (int)(((DateTime)v).Date - DateTime.MinValue).TotalDays;
                            U8(3); U8(days); U8(days >> 8); U8(days >> 16); break;
                        }
                    case SqlType.Time:
                        {
                            long t = ((TimeSpan)v).Ticks;
                            U8(5); U32(t & 0xFFFFFFFF); U8((int)(t >> 32)); break;
                        }
                    case SqlType.Guid: U8(16); Bytes(((Guid)v).ToByteArray()); break;
                    case SqlType.Decimal: WriteDecimal((decimal)v, c.Scale); break;
                    case SqlType.NVarChar:
                    case SqlType.NChar:
                        {
                            var b = Encoding.Unicode.GetBytes(Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture));
                            if (c.Length < 0) Plp(b); else { U16(b.Length); Bytes(b); }
                            break;
                        }
                    case SqlType.VarBinary: Plp((byte[])v); break;
                }
            }
        }

        void Plp(byte[] b)
        {
            U64(b.Length);
            if (b.Length > 0) { U32(b.Length); Bytes(b); }
            U32(0);
        }

        void WriteDecimal(decimal d, int scale)
        {
            int[] bits = decimal.GetBits(d);
            int own = (bits[3] >> 16) & 0xFF;
            var mag = new BigInteger((uint)bits[0]) | (new BigInteger((uint)bits[1]) << 32) | (new BigInteger((uint)bits[2]) << 64);
            if (scale >= own) mag *= BigInteger.Pow(10, scale - own);
            else mag = BigInteger.Divide(mag + 5 * BigInteger.Pow(10, own - scale - 1), BigInteger.Pow(10, own - scale));
            var m = mag.ToByteArray();
            U8(17); U8(bits[3] < 0 ? 0 : 1);
            for (int i = 0; i < 16; i++) U8(i < m.Length ? m[i] : 0);
        }
    }

    /// <summary>Reads the parts of a client request.</summary>
    public class TdsReader
    {
        public readonly byte[] B; public int P;
        public TdsReader(byte[] b, int p = 0) { B = b; P = p; }
        public bool More => P < B.Length;
        public int U8() => B[P++];
        public int U16() { int v = B[P] | (B[P + 1] << 8); P += 2; return v; }
        public uint U32() { uint v = BitConverter.ToUInt32(B, P); P += 4; return v; }
        public ulong U64() { ulong v = BitConverter.ToUInt64(B, P); P += 8; return v; }
        public byte[] Bytes(int n) { var r = new byte[n]; Buffer.BlockCopy(B, P, r, 0, n); P += n; return r; }
        public string Unicode(int chars) { var t = Encoding.Unicode.GetString(B, P, chars * 2); P += chars * 2; return t; }
        public string BVarChar() => Unicode(U8());
        public void SkipAllHeaders() { int len = (int)BitConverter.ToUInt32(B, P); P += len; }

        static Encoding ansi;
        static Encoding Ansi => ansi ??= GetAnsi();
        static Encoding GetAnsi()
        {
            Encoding.RegisterProvider(CodePagesEncodingProvider.Instance);
            return Encoding.GetEncoding(1252);
        }

        byte[] ReadPlp()
        {
            ulong total = U64();
            if (total == ulong.MaxValue) return null;
            var ms = new MemoryStream();
            while (true) { int n = (int)U32(); if (n == 0) break; ms.Write(B, P, n); P += n; }
            return ms.ToArray();
        }

        /// <summary>Reads a TYPE_INFO followed by its value (RPC parameters); returns the value and a PostgreSQL type name.</summary>
        public object TypedValue(out string pgType)
        {
            int t = U8();
            int maxLen = 0, prec = 0, scale = 0;
            switch (t)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24: maxLen = U8(); break;
                case 0x6A: case 0x6C: maxLen = U8(); prec = U8(); scale = U8(); break;
                case 0x28: break;
                case 0x29: case 0x2A: case 0x2B: scale = U8(); break;
                case 0xA7: case 0xAF: case 0xE7: case 0xEF: maxLen = U16(); P += 5; break;
                case 0xA5: case 0xAD: maxLen = U16(); break;
                case 0x23: case 0x63: maxLen = (int)U32(); P += 5; break;
                case 0x22: maxLen = (int)U32(); break;
                case 0xF1: if (U8() != 0) { BVarChar(); BVarChar(); Unicode(U16()); } break;
                // Types missing from the cases above, such as sql_variant, user-defined types and
                // table-valued parameters, are refused here, though SQL Server accepts them as RPC
                // parameters.
                default: throw new SqlError(8016, $"Parameter type 0x{t:X2} is not supported by this server.");
            }
            switch (t)
            {
                case 0xA7: case 0xAF: case 0xE7: case 0xEF: case 0xA5: case 0xAD:
                    {
                        byte[] raw;
                        if (maxLen == 0xFFFF) raw = ReadPlp();
                        else { int n = U16(); raw = n == 0xFFFF ? null : Bytes(n); }
                        pgType = t == 0xA5 || t == 0xAD ? "bytea" : "text";
                        if (raw == null) return null;
                        if (t == 0xA5 || t == 0xAD) return raw;
                        return t == 0xE7 || t == 0xEF ? Encoding.Unicode.GetString(raw) : Ansi.GetString(raw);
                    }
                case 0x23: case 0x63: case 0x22:
                    {
                        uint n = U32();
                        pgType = t == 0x22 ? "bytea" : "text";
                        if (n == uint.MaxValue) return null;
                        var raw = Bytes((int)n);
                        return t == 0x22 ? raw : t == 0x63 ? Encoding.Unicode.GetString(raw) : (object)Ansi.GetString(raw);
                    }
                case 0xF1: { pgType = "text"; var raw = ReadPlp(); return raw == null ? null : Encoding.Unicode.GetString(raw).TrimStart('\uFEFF'); }
            }
            int len = U8();
            pgType = t switch
            {
                0x26 => maxLen == 8 ? "bigint" : maxLen == 4 ? "integer" : "smallint",
                0x68 => "boolean", 0x6D => "double precision", 0x24 => "uuid", 0x28 => "date", 0x29 => "time",
                0x6E or 0x6A or 0x6C => "numeric", _ => "timestamp"
            };
            if (len == 0) return null;
            int start = P; P += len;
            switch (t)
            {
                case 0x26: return len == 1 ? B[start] : len == 2 ? BitConverter.ToInt16(B, start) : len == 4 ? BitConverter.ToInt32(B, start) : (object)BitConverter.ToInt64(B, start);
                case 0x68: return B[start] != 0;
                case 0x6D: return len == 4 ? BitConverter.ToSingle(B, start) : BitConverter.ToDouble(B, start);
                case 0x24: return new Guid(new ReadOnlySpan<byte>(B, start, 16));
                case 0x6E:
                    return len == 4 ? BitConverter.ToInt32(B, start) / 10000m
                        : (((long)BitConverter.ToInt32(B, start) << 32) | BitConverter.ToUInt32(B, start + 4)) / 10000m;
                case 0x6A: case 0x6C:
                    {
                        var mag = new BigInteger(new ReadOnlySpan<byte>(B, start + 1, len - 1), isUnsigned: true);
                        decimal d = (decimal)mag / (decimal)BigInteger.Pow(10, scale);
                        return B[start] == 0 ? -d : d;
                    }
                case 0x6F:
                    if (len == 4) return new DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(B, start)).AddMinutes(BitConverter.ToUInt16(B, start + 2));
                    // days, then 1/300 s taken to the nearest millisecond (.000, .003, .007), as SQL Server shows and
                    // compares a DATETIME: a value read from a row and sent back equals the row's (see Row)
                    return new DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(B, start))
                        .AddMilliseconds((BitConverter.ToUInt32(B, start + 4) * 10L + 1) / 3);
                case 0x28: return DateTime.MinValue.AddDays(B[start] | (B[start + 1] << 8) | (B[start + 2] << 16));
            }
            // time, datetime2, datetimeoffset: time part scaled by 10^scale, then date, then offset
            int timeLen = scale <= 2 ? 3 : scale <= 4 ? 4 : 5;
            long units = 0;
            for (int i = timeLen - 1; i >= 0; i--) units = (units << 8) | B[start + i];
            var time = TimeSpan.FromTicks(units * (long)Math.Pow(10, 7 - scale));
            if (t == 0x29) return time;
            int p = start + timeLen;
            var dt = DateTime.MinValue.AddDays(B[p] | (B[p + 1] << 8) | (B[p + 2] << 16)).Add(time);
            // A datetimeoffset is taken as UTC and turned into local time, and its offset bytes
            // are never read, whereas SQL Server keeps the offset as part of the value.
            if (t == 0x2B) dt = DateTime.SpecifyKind(dt, DateTimeKind.Utc).ToLocalTime();
            return dt;
        }
    }
}
