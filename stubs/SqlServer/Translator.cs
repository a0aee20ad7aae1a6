// Stand-in for Microsoft SQL Server: turns T-SQL into PostgreSQL. Tokens are rewritten where the dialects differ
// (TOP, [names], dbo., ISNULL, CONVERT/CAST styles and types, DATEADD parts, FOR XML PATH, APPLY, aliases,
// NULLs in ORDER BY...);
// the meaning of =, LIKE, + and the T-SQL functions comes from the tsql schema (tsql.sql) in every database.
// Identifiers are sent in lower case, so names match without regard to case; the spelling the client wrote is
// kept apart (Names) and given back in the result's column names.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace SqlServerStandIn
{
    public enum TK { Word, QIdent, Str, Num, Var, Op, Bin, Raw }

    public class Tok
    {
        public TK K; public string T; public string U; public int Pos, End;
        public Tok(TK k, string t, int pos = 0, int end = 0) { K = k; T = t; U = k == TK.Word ? t.ToUpperInvariant() : t; Pos = pos; End = end; }
        public bool Is(string u) => K == TK.Word && U == u;
        public bool IsOp(string o) => K == TK.Op && T == o;
        public bool IsName => K == TK.QIdent || (K == TK.Word && !Translator.Keywords.Contains(U));
        public override string ToString() => T;
    }

    public static class Lexer
    {
        public static List<Tok> Tokenize(string s)
        {
            var r = new List<Tok>();
            int i = 0, n = s.Length;
            while (i < n)
            {
                char c = s[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                int st = i;
                if (c == '-' && i + 1 < n && s[i + 1] == '-') { while (i < n && s[i] != '\n') i++; continue; }
                if (c == '/' && i + 1 < n && s[i + 1] == '*')
                {
                    int depth = 0;
                    do
                    {
                        if (s[i] == '/' && i + 1 < n && s[i + 1] == '*') { depth++; i += 2; }
                        else if (s[i] == '*' && i + 1 < n && s[i + 1] == '/') { depth--; i += 2; }
                        else i++;
                    } while (depth > 0 && i < n);
                    continue;
                }
                // The N prefix is dropped, so N'...' and '...' give the same string token, whereas
                // SQL Server types a literal without N as varchar in the database's code page.
                if ((c == 'N' || c == 'n') && i + 1 < n && s[i + 1] == '\'') { i++; c = '\''; }
                if (c == '\'' || c == '[' || c == '"')
                {
                    char close = c == '[' ? ']' : c;
                    var sb = new StringBuilder();
                    i++;
                    while (true)
                    {
                        if (i >= n) throw new SqlError(105, $"Unclosed quotation mark after the character string '{sb}'.");
                        if (s[i] == close) { if (i + 1 < n && s[i + 1] == close) { sb.Append(close); i += 2; continue; } i++; break; }
                        sb.Append(s[i++]);
                    }
                    r.Add(new Tok(c == '\'' ? TK.Str : TK.QIdent, sb.ToString(), st, i));
                    continue;
                }
                if (c == '0' && i + 1 < n && (s[i + 1] == 'x' || s[i + 1] == 'X'))
                {
                    i += 2; while (i < n && Uri.IsHexDigit(s[i])) i++;
                    r.Add(new Tok(TK.Bin, s.Substring(st + 2, i - st - 2), st, i)); continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(s[i + 1])))
                {
                    while (i < n && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                    if (i < n && (s[i] == 'e' || s[i] == 'E') && i + 1 < n && (char.IsDigit(s[i + 1]) || ((s[i + 1] == '-' || s[i + 1] == '+') && i + 2 < n && char.IsDigit(s[i + 2]))))
                    { i += 2; while (i < n && char.IsDigit(s[i])) i++; }
                    r.Add(new Tok(TK.Num, s.Substring(st, i - st), st, i)); continue;
                }
                if (c == '@' || char.IsLetter(c) || c == '_' || c == '#')
                {
                    i++;
                    while (i < n && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '#' || s[i] == '$' || s[i] == '@')) i++;
                    r.Add(new Tok(c == '@' ? TK.Var : TK.Word, s.Substring(st, i - st), st, i)); continue;
                }
                string two = i + 1 < n ? s.Substring(i, 2) : "";
                if (two == "<>" || two == "<=" || two == ">=" || two == "!=" || two == "!<" || two == "!>")
                { r.Add(new Tok(TK.Op, two, st, i + 2)); i += 2; continue; }
                r.Add(new Tok(TK.Op, c.ToString(), st, i + 1)); i++;
            }
            return r;
        }
    }

    /// <summary>A PostgreSQL type for a T-SQL type name, and which kind of value it holds.</summary>
    public class SqlTypeName
    {
        public string Pg, TSql; public char Kind; // s string, i integer, d date/time, b bit, n other number, x other
        /// <summary>Stored strings compare without regard to case (SQL Server's CI collation; tsql.sql).</summary>
        public string Collate => Kind == 's' ? Ci : "";
        public const string Ci = " COLLATE tsql.ci";
        public static SqlTypeName Parse(List<Tok> t, ref int i, bool castContext)
        {
            var name = t[i].K == TK.QIdent ? t[i].T.ToUpperInvariant() : t[i].U; i++;
            if (name == "DBO" && i < t.Count && t[i].IsOp(".")) { i++; name = t[i].K == TK.QIdent ? t[i].T.ToUpperInvariant() : t[i].U; i++; }
            if (name == "DOUBLE" && i < t.Count && t[i].Is("PRECISION")) { i++; name = "FLOAT"; }
            var args = new List<string>();
            if (i < t.Count && t[i].IsOp("("))
            {
                i++;
                while (!t[i].IsOp(")")) { if (!t[i].IsOp(",")) args.Add(t[i].U); i++; }
                i++;
            }
            string a0 = args.Count > 0 ? args[0] : null;
            bool max = a0 == "MAX";
            string len = a0 ?? (castContext ? "30" : "1");
            var r = new SqlTypeName { TSql = name.ToLowerInvariant() + (args.Count > 0 ? "(" + string.Join(",", args).ToLowerInvariant() + ")" : "") };
            switch (name)
            {
                case "BIT": r.Pg = "boolean"; r.Kind = 'b'; break;
                // TINYINT maps to smallint, so values outside 0 to 255, which SQL Server rejects
                // for tinyint, are stored here.
                case "TINYINT": case "SMALLINT": r.Pg = "smallint"; r.Kind = 'i'; break;
                case "INT": case "INTEGER": r.Pg = "integer"; r.Kind = 'i'; break;
                case "BIGINT": r.Pg = "bigint"; r.Kind = 'i'; break;
                case "DECIMAL": case "NUMERIC": case "DEC":
                    r.Pg = $"numeric({a0 ?? "18"},{(args.Count > 1 ? args[1] : "0")})"; r.Kind = 'n'; break;
                case "MONEY": r.Pg = "numeric(19,4)"; r.Kind = 'n'; break;
                case "SMALLMONEY": r.Pg = "numeric(10,4)"; r.Kind = 'n'; break;
                case "FLOAT": r.Pg = a0 != null && int.Parse(a0) <= 24 ? "real" : "double precision"; r.Kind = 'n'; break;
                case "REAL": r.Pg = "real"; r.Kind = 'n'; break;
                // DATETIME keeps whole milliseconds here, whereas SQL Server rounds it to steps of
                // 1/300 s (.000, .003, .007).
                case "DATETIME": r.Pg = "timestamp(3)"; r.Kind = 'd'; break;
                case "SMALLDATETIME": r.Pg = "timestamp(0)"; r.Kind = 'd'; break;
                case "DATETIME2": r.Pg = "timestamp"; r.Kind = 'd'; break;
                case "DATETIMEOFFSET": r.Pg = "timestamptz"; r.Kind = 'd'; break;
                case "DATE": r.Pg = "date"; r.Kind = 'd'; break;
                case "TIME": r.Pg = "time"; r.Kind = 'x'; break;
                case "CHAR": case "NCHAR": case "CHARACTER": r.Pg = max ? "text" : $"char({len})"; r.Kind = 's'; break;
                case "VARCHAR": case "NVARCHAR": r.Pg = max ? "text" : $"varchar({len})"; r.Kind = 's'; break;
                case "SYSNAME": r.Pg = "varchar(128)"; r.Kind = 's'; break;
                case "TEXT": case "NTEXT": case "XML": case "SQL_VARIANT": r.Pg = "text"; r.Kind = 's'; break;
                // TIMESTAMP and ROWVERSION become a plain bytea column that nothing fills in,
                // whereas SQL Server sets a new row version on each insert and update.
                case "BINARY": case "VARBINARY": case "IMAGE": case "TIMESTAMP": case "ROWVERSION": r.Pg = "bytea"; r.Kind = 'x'; break;
                case "UNIQUEIDENTIFIER": r.Pg = "uuid"; r.Kind = 'x'; break;
                default: throw new SqlError(2715, $"Column, parameter, or variable: Cannot find data type {name}.");
            }
            return r;
        }
    }

    public class Translator
    {
        // Words that are never names (T-SQL reserved words and a few clause words).
        public static readonly HashSet<string> Keywords = new HashSet<string>((
            "ADD ALL ALTER AND ANY AS ASC BACKUP BEGIN BETWEEN BREAK BY CASCADE CASE CHECK CLOSE CLUSTERED COALESCE COLLATE " +
            "COLUMN COMMIT CONSTRAINT CONTINUE CONVERT CREATE CROSS CURRENT CURRENT_TIMESTAMP CURRENT_USER CURSOR DATABASE " +
            "DEALLOCATE DECLARE DEFAULT DELETE DENY DESC DISK DISTINCT DROP ELSE END ESCAPE EXCEPT EXEC EXECUTE EXISTS EXIT " +
            "FETCH FOR FOREIGN FROM FULL FUNCTION GOTO GRANT GROUP HAVING IDENTITY IF IN INDEX INNER INSERT INTERSECT INTO IS " +
            "JOIN KEY LEFT LIKE MERGE NOCHECK NONCLUSTERED NOT NULL NULLIF OF OFF ON OPEN OPTION OR ORDER OUTER OVER PERCENT " +
            "PRIMARY PRINT PROC PROCEDURE RAISERROR REFERENCES RESTORE RETURN REVOKE RIGHT ROLLBACK ROWGUIDCOL SAVE SCHEMA " +
            "SELECT SESSION_USER SET SOME SYSTEM_USER TABLE THEN TO TOP TRAN TRANSACTION TRIGGER TRUNCATE UNION UNIQUE UPDATE " +
            "USE USER VALUES VIEW WHEN WHERE WHILE WITH APPLY RETURNS ROWS RANGE UNBOUNDED PRECEDING FOLLOWING ROW PARTITION " +
            "TIES NO ACTION GO INCLUDE").Split(' '));

        // T-SQL functions that keep their name (PostgreSQL's own, or the tsql schema's).
        static readonly HashSet<string> Functions = new HashSet<string>((
            "ABS ACOS ASIN ATAN AVG CEILING COALESCE CONCAT COS EXP FLOOR LEFT LOWER LTRIM MAX MIN NULLIF PI POWER REPLACE " +
            "REVERSE RIGHT ROUND RTRIM SIGN SIN SQRT SUBSTRING SUM TAN UPPER TRIM ROW_NUMBER RANK DENSE_RANK NTILE LAG LEAD " +
            "LEN DATALENGTH CHARINDEX STUFF PARSENAME REPLICATE SPACE SQUARE ISNUMERIC ISDATE HASHBYTES " +
            "IDENT_CURRENT OBJECT_ID DB_NAME NEWID GETDATE GETUTCDATE YEAR MONTH DAY EOMONTH STRING_AGG CONCAT_WS").Split(' '));

        static readonly Dictionary<string, string> Renamed = new Dictionary<string, string> {
            ["CHAR"] = "chr", ["NCHAR"] = "chr", ["UNICODE"] = "ascii", ["LOG"] = "ln", ["LOG10"] = "log",
            ["RAND"] = "random", ["SYSDATETIME"] = "getdate", ["COUNT_BIG"] = "count", ["DATEFROMPARTS"] = "make_date",
            ["STDEV"] = "stddev", ["VAR"] = "variance", ["SUSER_SNAME"] = "current_user", ["USER_NAME"] = "current_user" };

        static readonly HashSet<string> ClauseEnd = new HashSet<string>(
            "FROM INTO WHERE GROUP HAVING ORDER UNION EXCEPT INTERSECT FOR OPTION".Split(' '));
        static readonly HashSet<string> OrderEnd = new HashSet<string>(
            "UNION EXCEPT INTERSECT FOR OPTION OFFSET FETCH ROWS RANGE".Split(' '));

        readonly List<Tok> t;
        readonly int[] match;
        readonly Func<string, string> vars;
        /// <summary>Column names of the statement's first SELECT as written ("*" for a star, "" for no name).</summary>
        public List<string> Names;
        /// <summary>Variables assigned by SELECT @v = expr, in column order.</summary>
        public List<string> Assign;
        /// <summary>Column positions of '' items in a UNION at statement level, written as \u0001n\u0001 until the
        /// column's type is known ('' is 0 in a number column, as in SQL Server).</summary>
        public List<int> Blanks;
        string xmlAgg;

        public Translator(List<Tok> toks, Func<string, string> vars)
        {
            t = toks; this.vars = vars;
            match = new int[t.Count];
            var st = new Stack<int>();
            for (int i = 0; i < t.Count; i++)
            {
                if (t[i].IsOp("(")) st.Push(i);
                else if (t[i].IsOp(")"))
                {
                    if (st.Count == 0) throw new SqlError(102, "Incorrect syntax near ')'.");
                    int o = st.Pop(); match[o] = i; match[i] = o;
                }
            }
            if (st.Count > 0) throw new SqlError(102, "Incorrect syntax near '('.");
        }

        public int Match(int i) => match[i];
        public int Next(int i) => t[i].IsOp("(") ? match[i] + 1 : i + 1;
        public static string Q(string name) => "\"" + name.ToLowerInvariant().Replace("\"", "\"\"") + "\"";
        public static string Lit(string s) => "'" + s.Replace("\0", "").Replace("'", "''") + "'";
        bool At(int i, int b, string word) => i < b && t[i].Is(word);
        bool AtOp(int i, int b, string op) => i < b && t[i].IsOp(op);

        /// <summary>Depth-0 pieces of [a, b) separated by commas.</summary>
        public List<(int, int)> Split(int a, int b)
        {
            var r = new List<(int, int)>();
            int s = a;
            for (int i = a; i < b; i = Next(i))
                if (t[i].IsOp(",")) { r.Add((s, i)); s = i + 1; }
            if (b > s) r.Add((s, b));
            return r;
        }

        /// <summary>Translates the statement [a, b) (SELECT, INSERT, UPDATE, DELETE, WITH, TRUNCATE, ...).</summary>
        public string Statement(int a, int b)
        {
            if (t[a].Is("INSERT") && !At(a + 1, b, "INTO")) return "INSERT INTO " + Expr(a + 1, b);
            if (t[a].Is("DELETE") && a + 1 < b && !t[a + 1].Is("FROM"))
            {
                int f = a + 1;
                while (f < b && !t[f].Is("FROM")) f++;
                if (f >= b) return "DELETE FROM " + Expr(a + 1, b);
                // DELETE alias FROM table alias JOIN ... -> DELETE FROM table WHERE ctid IN (SELECT alias.ctid FROM ...)
                string alias = t[f - 1].T, table = null;
                for (int i = f + 1; i < b; i = Next(i))
                    if (t[i].IsName && t[i].T.Equals(alias, StringComparison.OrdinalIgnoreCase))
                    {
                        int p = i - 1;
                        if (p > f && t[p].Is("AS")) p--;
                        table = p > f && t[p].IsName ? t[p].T : t[i].T;
                        break;
                    }
                return $"DELETE FROM {Q(table ?? alias)} WHERE ctid IN (SELECT {Q(alias)}.ctid FROM {Expr(f + 1, b)})";
            }
            return Expr(a, b, true);
        }

        /// <summary>Translates [a, b): an expression, a query or part of a statement.</summary>
        public string Expr(int a, int b, bool top = false)
        {
            var o = new Out();
            string limit = null;
            int forAt = -1; bool xmlType = false, union = false;
            for (int i = a; i < b; i = Next(i))
            {
                if (t[i].Is("UNION")) union = true;
                if (t[i].Is("FOR") && i + 1 < b && t[i + 1].U == "XML") { forAt = i; break; }
            }
            if (forAt >= 0)
                for (int i = forAt; i < b; i = Next(i)) if (t[i].U == "TYPE") xmlType = true;
            int end = forAt >= 0 ? forAt : b;
            int i2 = a;
            while (i2 < end)
            {
                int i = i2;
                var k = t[i];
                i2 = i + 1;
                switch (k.K)
                {
                    case TK.Op:
                        if (k.T == "(")
                        {
                            int j = match[i];
                            o.Add("(" + Expr(i + 1, j) + ")");
                            i2 = j + 1;
                            // (SELECT ... FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)')
                            if (AtOp(i2, end, ".") && i2 + 2 < end && t[i2 + 1].U == "VALUE" && t[i2 + 2].IsOp("(")) i2 = match[i2 + 2] + 1;
                        }
                        else if (k.T == "!<") o.Add(">=");
                        else if (k.T == "!>") o.Add("<=");
                        else if (k.T == "^") o.Add("#");
                        else if (k.T == "+" && (i == a || !EndsValue(t[i - 1]))) { } // unary plus
                        else o.Add(k.T);
                        break;
                    case TK.Str: o.Add(k.T.Length == 0 ? "''::text" : Lit(k.T)); break;
                    case TK.Num: o.Add(k.T); break;
                    case TK.Bin: o.Add($"decode('{k.T}', 'hex')"); break;
                    case TK.Raw: o.Add(k.T); break;
                    case TK.Var: o.Add(vars(k.T)); break;
                    case TK.QIdent:
                    case TK.Word:
                        i2 = Word(i, end, o, ref limit, forAt >= 0, xmlType, top, union);
                        break;
                }
            }
            string sql = o.ToString();
            if (limit != null) sql += " LIMIT " + limit;
            if (forAt >= 0) sql = $"SELECT string_agg({xmlAgg}, '') FROM ({sql}) q";
            return sql;
        }

        int Word(int i, int end, Out o, ref string limit, bool forXml, bool xmlType, bool top, bool union)
        {
            var k = t[i];
            bool call = AtOp(i + 1, end, "(");
            // [db].[dbo].name, db..name, dbo.name
            if (k.K != TK.Str && AtOp(i + 1, end, "."))
            {
                // The database part of a three-part name is skipped, so db.dbo.name always refers
                // to the connection's own database, unlike SQL Server.
                if (i + 3 < end && (t[i + 2].U == "DBO" || t[i + 2].T.Equals("dbo", StringComparison.OrdinalIgnoreCase)) && t[i + 3].IsOp(".")) return i + 4;
                if (i + 2 < end && t[i + 2].IsOp(".")) return i + 3;
                if (k.T.Equals("dbo", StringComparison.OrdinalIgnoreCase)) return i + 2;
                if (k.U == "INFORMATION_SCHEMA" || k.U == "SYS") { o.Add("tsql." + (k.U == "SYS" ? "sys_" : "is_") + t[i + 2].T.ToLowerInvariant()); return i + 3; }
            }
            if (k.K == TK.QIdent) { o.Add(Q(k.T)); return i + 1; }
            if (call && !Keywords.Contains(k.U) || k.U == "COALESCE" || k.U == "NULLIF" || k.U == "CONVERT" || (call && (k.U == "LEFT" || k.U == "RIGHT")))
                return Call(i, end, o);
            switch (k.U)
            {
                case "SELECT": return Select(i, end, o, ref limit, forXml, xmlType, top, union);
                case "CASE": return Case(i, end, o);
                case "ORDER": if (At(i + 1, end, "BY")) return OrderBy(i, end, o); break;
                case "CURRENT_TIMESTAMP": o.Add("getdate()"); return i + 1;
                case "CURRENT_USER": case "SYSTEM_USER": case "SESSION_USER": case "USER": o.Add("current_user"); return i + 1;
                // COLLATE and its collation name are dropped, so comparisons keep the column's own
                // collation instead of the one the query names, unlike SQL Server.
                case "COLLATE": return i + 2;
                case "SYSOBJECTS": o.Add("tsql.sysobjects"); return i + 1;
                case "INTO":
                    o.Add(i > 0 && !t[i - 1].Is("INSERT") && i + 1 < end && t[i + 1].T.StartsWith("#") ? "INTO TEMP" : "INTO");
                    return i + 1;
                case "WITH":
                    // Table hints are skipped here, whereas SQL Server applies them (NOLOCK,
                    // UPDLOCK and the like) to locking and index choice.
                    if (AtOp(i + 1, end, "(")) return match[i + 1] + 1; // table hints
                    o.Add(Recursive(i + 1, end) ? "WITH RECURSIVE" : "WITH"); return i + 1;
                case "OUTER":
                case "CROSS":
                    if (!At(i + 1, end, "APPLY")) break;
                    o.Add(k.U == "OUTER" ? "LEFT JOIN LATERAL" : "CROSS JOIN LATERAL");
                    int j = i + 2;
                    while (j < end && (t[j].IsName || t[j].IsOp("."))) j++;
                    if (AtOp(j, end, "(")) j = match[j] + 1;
                    if (At(j, end, "AS")) j++;
                    if (j < end && t[j].IsName) j++;
                    o.Add(Expr(i + 2, j));
                    if (k.U == "OUTER") o.Add("ON TRUE");
                    return j;
            }
            if (Keywords.Contains(k.U)) o.Add(k.U);
            else o.Add(Q(k.T));
            return i + 1;
        }

        /// <summary>Whether a CTE of the WITH list starting at j names itself (PostgreSQL wants WITH RECURSIVE).</summary>
        bool Recursive(int j, int end)
        {
            while (j < end && t[j].IsName)
            {
                string name = t[j++].T;
                if (AtOp(j, end, "(")) j = match[j] + 1;
                if (!At(j, end, "AS") || !AtOp(j + 1, end, "(")) return false;
                for (int k = j + 2; k < match[j + 1]; k++) if (t[k].IsName && t[k].T.Equals(name, StringComparison.OrdinalIgnoreCase)) return true;
                j = match[j + 1] + 1;
                if (!AtOp(j, end, ",")) return false;
                j++;
            }
            return false;
        }

        int Call(int i, int end, Out o)
        {
            var k = t[i];
            int open = i + 1, close = match[open];
            string u = k.U;
            switch (u)
            {
                case "COUNT":
                    o.Add("CAST(count(" + Expr(open + 1, close) + ") AS integer)"); return close + 1;
                // SCOPE_IDENTITY() gets whatever the variable callback gives for @@IDENTITY, so
                // the two are not told apart. In SQL Server, @@IDENTITY also counts inserts made
                // by triggers and SCOPE_IDENTITY() does not.
                case "SCOPE_IDENTITY": o.Add(vars("@@IDENTITY")); return close + 1;
                case "CAST":
                case "TRY_CAST":
                    {
                        int asAt = -1;
                        for (int p = open + 1; p < close; p = Next(p)) if (t[p].Is("AS")) asAt = p;
                        int ti = asAt + 1;
                        var ty = SqlTypeName.Parse(t, ref ti, true);
                        o.Add(Cast(Expr(open + 1, asAt), ty, null)); return close + 1;
                    }
                case "CONVERT":
                case "TRY_CONVERT":
                    {
                        var args = Split(open + 1, close);
                        int ti = args[0].Item1;
                        var ty = SqlTypeName.Parse(t, ref ti, true);
                        o.Add(Cast(Expr(args[1].Item1, args[1].Item2), ty, args.Count > 2 ? Expr(args[2].Item1, args[2].Item2) : null));
                        return close + 1;
                    }
                case "ISNULL":
                    {
                        // a literal first argument has no type of its own: PostgreSQL's coalesce serves
                        string args = Expr(open + 1, close);
                        o.Add((args.StartsWith("'") || args.StartsWith("NULL") ? "coalesce(" : "isnull(") + args + ")");
                        return close + 1;
                    }
                case "IIF":
                    {
                        var args = Split(open + 1, close);
                        var rs = Branches(args.Skip(1).ToList());
                        o.Add($"(CASE WHEN {Expr(args[0].Item1, args[0].Item2)} THEN {rs[0]} ELSE {rs[1]} END)");
                        return close + 1;
                    }
                case "COALESCE": o.Add("coalesce(" + string.Join(", ", Branches(Split(open + 1, close))) + ")"); return close + 1;
                case "DATEADD": case "DATEDIFF": case "DATEDIFF_BIG": case "DATEPART": case "DATENAME":
                    {
                        var part = t[open + 1];
                        string rest = Expr(open + 2, close);
                        o.Add((u == "DATEDIFF_BIG" ? "datediff" : u.ToLowerInvariant()) + "(" + Lit(part.T.ToLowerInvariant()) + rest + ")");
                        return close + 1;
                    }
            }
            string name = Renamed.TryGetValue(u, out var rn) ? rn : Functions.Contains(u) ? u.ToLowerInvariant() : Q(k.T);
            o.Add(name + "(" + Expr(open + 1, close) + ")");
            return close + 1;
        }

        /// <summary>ORDER BY: NULL is the smallest value in SQL Server (first ascending, last descending).</summary>
        int OrderBy(int i, int end, Out o)
        {
            int j = i + 2;
            while (j < end && !(t[j].K == TK.Word && OrderEnd.Contains(t[j].U)) && !t[j].IsOp(";")) j = Next(j);
            var items = new List<string>();
            foreach (var (p, q) in Split(i + 2, j))
            {
                bool desc = t[q - 1].Is("DESC");
                int e = desc || t[q - 1].Is("ASC") ? q - 1 : q;
                items.Add(Expr(p, e) + (desc ? " DESC NULLS LAST" : " NULLS FIRST"));
            }
            o.Add("ORDER BY " + string.Join(", ", items));
            return j;
        }

        /// <summary>CASE ... END: the results as Branches gives them.</summary>
        int Case(int i, int end, Out o)
        {
            var marks = new List<int>(); int depth = 0, j = i + 1;
            for (; j < end; j = Next(j))
            {
                if (t[j].Is("CASE")) depth++;
                else if (t[j].Is("END")) { if (depth == 0) break; depth--; }
                else if (depth == 0 && (t[j].Is("WHEN") || t[j].Is("THEN") || t[j].Is("ELSE"))) marks.Add(j);
            }
            if (j >= end) { o.Add("CASE"); return i + 1; }
            marks.Add(j);
            var results = new List<(int, int)>();
            for (int m = 0; m + 1 < marks.Count; m++) if (t[marks[m]].Is("THEN") || t[marks[m]].Is("ELSE")) results.Add((marks[m] + 1, marks[m + 1]));
            var rs = Branches(results);
            var sb = new StringBuilder("CASE");
            int p = i + 1, r = 0;
            foreach (int m in marks)
            {
                string piece = p > i + 1 && (t[p - 1].Is("THEN") || t[p - 1].Is("ELSE")) ? rs[r++] : Expr(p, m);
                if (piece.Length > 0) sb.Append(' ').Append(piece);
                sb.Append(' ').Append(t[m].U);
                p = m + 1;
            }
            o.Add(sb.ToString());
            return j + 1;
        }

        /// <summary>Results of CASE, IIF or COALESCE. Where numbers mix with other values (a bit column, '', text),
        /// the others are read as numbers (tsql.num), as SQL Server gives the result the number's type.</summary>
        List<string> Branches(List<(int A, int B)> rs)
        {
            bool Num((int A, int B) x) => x.B - x.A == 1 && t[x.A].K == TK.Num || x.B - x.A == 2 && t[x.A].IsOp("-") && t[x.A + 1].K == TK.Num;
            bool Plain((int A, int B) x) => Num(x) || x.B - x.A == 1 && t[x.A].Is("NULL");
            bool wrap = rs.Any(Num) && rs.Any(x => !Plain(x));
            return rs.Select(x => wrap && !Plain(x) ? $"tsql.num({Expr(x.A, x.B)})" : Expr(x.A, x.B)).ToList();
        }

        static bool EndsValue(Tok k) => k.K == TK.Str || k.K == TK.Num || k.K == TK.Var || k.K == TK.QIdent || k.K == TK.Bin
            || k.IsOp(")") || (k.K == TK.Word && (!Keywords.Contains(k.U) || k.U == "END" || k.U == "NULL"));

        static string Cast(string e, SqlTypeName ty, string style)
        {
            switch (ty.Kind)
            {
                case 's': return $"CAST(tostr({e}, {style ?? "0"}) AS {ty.Pg})";
                case 'i': return $"CAST(toint({e}) AS {ty.Pg})";
                case 'd':
                    // Only date styles 101 and 110 are honoured when reading a date; any other
                    // style number is ignored, whereas SQL Server reads dates according to each of
                    // its style numbers.
                    if (style == "101") return $"CAST(to_timestamp({e}, 'MM/DD/YYYY') AS {ty.Pg})";
                    if (style == "110") return $"CAST(to_timestamp({e}, 'MM-DD-YYYY') AS {ty.Pg})";
                    return $"CAST({e} AS {ty.Pg})";
                default: return $"CAST({e} AS {ty.Pg})";
            }
        }

        int Select(int i, int end, Out o, ref string limit, bool forXml, bool xmlType, bool top, bool union)
        {
            o.Add("SELECT");
            i++;
            if (At(i, end, "DISTINCT") || At(i, end, "ALL")) o.Add(t[i++].U);
            if (At(i, end, "TOP"))
            {
                i++;
                string n;
                if (AtOp(i, end, "(")) { n = Expr(i + 1, match[i]); i = match[i] + 1; }
                else { n = t[i].K == TK.Var ? vars(t[i].T) : t[i].T; i++; }
                // TOP n PERCENT sets no limit, so every row comes back, and WITH TIES is dropped,
                // so ties beyond n are cut. SQL Server returns the given percentage and every tied
                // row.
                bool percent = At(i, end, "PERCENT");
                if (percent) i++;
                if (At(i, end, "WITH") && i + 1 < end && t[i + 1].U == "TIES") i += 2;
                if (!percent) limit = n;
            }
            int listEnd = i;
            while (listEnd < end && !(t[listEnd].K == TK.Word && ClauseEnd.Contains(t[listEnd].U)) && !t[listEnd].IsOp(";")) listEnd = Next(listEnd);
            bool takeNames = top && Names == null;
            if (takeNames) Names = new List<string>();
            var parts = new List<string>(); var xml = new List<string>();
            foreach (var (p, q) in Split(i, listEnd))
            {
                int position = parts.Count;
                string alias = null, assign = null; int s = p, e = q;
                if (q - p > 2 && t[p + 1].IsOp("=") && (t[p].IsName || t[p].K == TK.Str)) { alias = t[p].T; s = p + 2; }
                else if (q - p > 2 && t[p + 1].IsOp("=") && t[p].K == TK.Var) { assign = t[p].T; s = p + 2; }
                else if (q - p >= 2)
                {
                    var last = t[q - 1]; var prev = t[q - 2];
                    if (prev.Is("AS") && (last.IsName || last.K == TK.Str || last.K == TK.Word)) { alias = last.T; e = q - 2; }
                    else if ((last.IsName || (last.K == TK.Str && !prev.IsOp("+"))) &&
                             (prev.IsName || prev.IsOp(")") || prev.K == TK.Num || prev.K == TK.Str || prev.Is("END") || prev.K == TK.Var))
                    { alias = last.T; e = q - 1; }
                }
                string name = alias;
                if (name == null)
                {
                    bool colRef = true;
                    for (int x = s; x < e; x++) if (!(t[x].IsName || t[x].IsOp(".") || t[x].IsOp("*"))) colRef = false;
                    name = t[e - 1].IsOp("*") ? "*" : colRef ? t[e - 1].T : "";
                }
                if (takeNames) Names.Add(name);
                if (assign != null) { (Assign ??= new List<string>()).Add(assign); alias = assign; }
                string ex = Expr(s, e);
                if (top && union && e - s == 1 && t[s].K == TK.Str && t[s].T.Length == 0)
                {
                    ex = $"\u0001{(Blanks ??= new List<int>()).Count}\u0001";
                    Blanks.Add(position);
                }
                if (forXml)
                {
                    // the items stay as written (DISTINCT/ORDER BY match them); the aggregate outside joins them
                    string v = xmlType ? $"q.v{position}" : $"xmlesc(q.v{position}::text)";
                    if (alias != null && alias != "text()" && alias != "data()" || alias == null && name != "" && name != "*")
                        v = $"'<{name}>' || ({v}) || '</{name}>'";
                    xml.Add(v);
                    ex += $" AS v{position}";
                }
                else if (alias != null) ex += " AS " + Q(alias);
                parts.Add(ex);
            }
            if (forXml) xmlAgg = xml.Count == 1 ? xml[0] : "concat(" + string.Join(", ", xml) + ")";
            o.Add(string.Join(", ", parts));
            return listEnd;
        }

        /// <summary>Builds the output text with spaces between tokens, none around dots and inside parentheses.</summary>
        class Out
        {
            readonly StringBuilder sb = new StringBuilder();
            public void Add(string s)
            {
                if (s.Length == 0) return;
                if (sb.Length > 0)
                {
                    char l = sb[sb.Length - 1];
                    if (l != '(' && l != '.' && s[0] != ',' && s[0] != ')' && s[0] != '.') sb.Append(' ');
                }
                sb.Append(s);
            }
            public override string ToString() => sb.ToString();
        }

        // ---- DDL ----

        /// <summary>Removes SQL Server's storage options from a CREATE/ALTER TABLE piece and maps IDENTITY.</summary>
        public static List<Tok> DdlFilter(List<Tok> t, int a, int b)
        {
            var r = new List<Tok>();
            for (int i = a; i < b; i++)
            {
                var k = t[i];
                switch (k.U)
                {
                    // Storage options such as CLUSTERED, ASC/DESC, PERSISTED and SPARSE are
                    // removed, so no clustered index or key sort order is created as SQL Server
                    // would create one.
                    case "CLUSTERED": case "NONCLUSTERED": case "ROWGUIDCOL": case "PERSISTED": case "SPARSE": case "FILESTREAM": case "ASC": case "DESC":
                        if (k.K == TK.Word) continue; break;
                    case "COLLATE": case "TEXTIMAGE_ON": case "FILESTREAM_ON": i++; continue;
                    case "WITH":
                        if (i + 1 < b && t[i + 1].IsOp("("))
                        {
                            int d = 0; i++;
                            for (; i < b; i++) { if (t[i].IsOp("(")) d++; else if (t[i].IsOp(")") && --d == 0) break; }
                            continue;
                        }
                        if (i + 1 < b && (t[i + 1].Is("CHECK") || t[i + 1].Is("NOCHECK"))) { i++; continue; }
                        break;
                    case "ON":
                        // An ON filegroup or partition scheme is dropped, so the table goes to
                        // PostgreSQL's default storage rather than the named place.
                        if (i + 1 < b && (t[i + 1].IsName || t[i + 1].K == TK.QIdent || t[i + 1].Is("PRIMARY"))) { i++; if (i + 1 < b && t[i + 1].IsOp("(")) { while (!t[i].IsOp(")")) i++; } continue; }
                        break;
                    case "NOT":
                        if (i + 2 < b && t[i + 1].Is("FOR") && t[i + 2].U == "REPLICATION") { i += 2; continue; }
                        break;
                    case "IDENTITY":
                        if (k.K != TK.Word) break;
                        string seed = "1", inc = "1";
                        if (i + 1 < b && t[i + 1].IsOp("("))
                        {
                            var nums = new List<string>(); int j = i + 2; string sign = "";
                            for (; !t[j].IsOp(")"); j++) { if (t[j].IsOp("-")) sign = "-"; else if (t[j].K == TK.Num) { nums.Add(sign + t[j].T); sign = ""; } }
                            if (nums.Count > 0) seed = nums[0];
                            if (nums.Count > 1) inc = nums[1];
                            i = j;
                        }
                        // IDENTITY becomes GENERATED BY DEFAULT, so explicit values can be
                        // inserted without SET IDENTITY_INSERT ON, which SQL Server requires.
                        r.Add(new Tok(TK.Raw, $"GENERATED BY DEFAULT AS IDENTITY (START WITH {seed} INCREMENT BY {inc})"));
                        continue;
                }
                r.Add(k);
            }
            return r;
        }

        /// <summary>One column definition: name, mapped type, then its options. Returns the T-SQL type.</summary>
        public static SqlTypeName ColumnDef(List<Tok> t, int a, int b, List<Tok> into)
        {
            into.Add(t[a]);
            int i = a + 1;
            var ty = SqlTypeName.Parse(t, ref i, false);
            into.Add(new Tok(TK.Raw, ty.Pg + ty.Collate));
            into.AddRange(DdlFilter(t, i, b));
            return ty;
        }
    }
}
