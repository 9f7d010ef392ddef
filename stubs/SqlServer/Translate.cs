// A stand-in for SQL Server written for this project: a small TDS server over SQLite, not the real thing.
// This file: T-SQL tokens, statement splitting, result-type inference and the translation of
// T-SQL statements into SQLite SQL.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace SqlServerStub;

/// <summary>
/// Turns T-SQL text into SQLite SQL for a small TDS server that runs on SQLite. The lexer produces
/// tokens, and Split cuts a batch into statements. Tx then matches parentheses, collects the
/// tables, CTEs and derived tables in scope, and infers expression types from them. Walk rewrites
/// the tokens, mapping many T-SQL functions and system variables to tsql_ helpers or to fixed
/// values.
/// </summary>
enum TK { Str, Int, BigInt, SmallInt, TinyInt, Bit, Dec, Float, Real, Date, Bin }

/// <summary>A SQL Server column type, as far as the client needs it.</summary>
class TType
{
    public TK K;
    public int P = 18, S;      // decimal precision and scale
    public int Len;            // char/varchar length, 0 = max/unknown
    public bool Fixed;         // char(n)/nchar(n): values are padded to Len
    public bool DateOnly;      // date (no time part)
    public string Name;        // T-SQL type name (lower case)
    public TType(TK k) { K = k; }

    public bool IsNumeric => K != TK.Str && K != TK.Date && K != TK.Bin;
    public bool IsInteger => K == TK.Int || K == TK.BigInt || K == TK.SmallInt || K == TK.TinyInt || K == TK.Bit;

    static readonly HashSet<string> SqliteNames = new HashSet<string> { "INT", "INTEGER", "NUM", "NUMERIC", "TEXT", "REAL", "BLOB", "ANY", "" };

    /// <summary>Parses a T-SQL type ("decimal(18, 2)", "varchar(max)") or a declared type this server wrote.</summary>
    public static TType Parse(string decl)
    {
        if (decl == null) return null;
        decl = decl.Trim();
        if (SqliteNames.Contains(decl)) return null;
        string d = decl.ToLowerInvariant().Replace("[", "").Replace("]", "");
        if (d.StartsWith("dbo.")) d = d.Substring(4);
        int paren = d.IndexOf('(');
        string name = (paren >= 0 ? d.Substring(0, paren) : d).Trim();
        int sp = name.IndexOf(' ');
        if (sp >= 0) name = name.Substring(0, sp);
        var args = new List<string>();
        if (paren >= 0)
        {
            int close = d.IndexOf(')', paren);
            args = d.Substring(paren + 1, (close < 0 ? d.Length : close) - paren - 1).Split(',').Select(a => a.Trim()).ToList();
        }
        int Arg(int i, int def) => i < args.Count && int.TryParse(args[i], out var v) ? v : def;
        TType t;
        switch (name)
        {
            case "char": case "nchar": case "character":
                t = new TType(TK.Str) { Len = Arg(0, 1), Fixed = true }; break;
            case "varchar": case "nvarchar": case "binary_varchar":
                // A varchar or nvarchar length above 8000 becomes max (Len 0) here. SQL Server
                // rejects such a size with an error instead.
                t = new TType(TK.Str) { Len = Arg(0, args.Count > 0 ? 0 : 1) }; if (t.Len > 8000) t.Len = 0; break;
            // xml, uniqueidentifier, time, sql_variant and hierarchyid are all treated as plain
            // strings here. In SQL Server each of these is a type of its own.
            case "text": case "ntext": case "sysname": case "xml": case "uniqueidentifier": case "time": case "sql_variant": case "hierarchyid":
                t = new TType(TK.Str) { Len = name == "sysname" ? 128 : 0 }; break;
            case "int": case "integer": t = new TType(TK.Int); break;
            case "bigint": t = new TType(TK.BigInt); break;
            case "smallint": t = new TType(TK.SmallInt); break;
            case "tinyint": t = new TType(TK.TinyInt); break;
            case "bit": t = new TType(TK.Bit); break;
            case "decimal": case "numeric": case "dec":
                t = new TType(TK.Dec) { P = Arg(0, 18), S = Arg(1, 0) }; break;
            // money and smallmoney become TK.Dec with scale 4, so ToString reports them as
            // decimal(19,4) and decimal(10,4). In SQL Server they keep their own type names.
            case "money": t = new TType(TK.Dec) { P = 19, S = 4 }; break;
            case "smallmoney": t = new TType(TK.Dec) { P = 10, S = 4 }; break;
            case "float": t = Arg(0, 53) <= 24 ? new TType(TK.Real) : new TType(TK.Float); break;
            case "double": t = new TType(TK.Float); break;
            case "real": t = new TType(TK.Real); break;
            // smalldatetime, datetime2 and datetimeoffset all collapse into one date kind, and
            // ToString reports them as datetime. In SQL Server they keep their own types,
            // precision and offset.
            case "datetime": case "smalldatetime": case "datetime2": case "datetimeoffset": t = new TType(TK.Date); break;
            case "date": t = new TType(TK.Date) { DateOnly = true }; break;
            case "binary": case "varbinary": case "image": case "timestamp": case "rowversion": case "blob": t = new TType(TK.Bin); break;
            default: return null;
        }
        if (t.P < 1) t.P = 1;
        if (t.P > 38) t.P = 38;
        if (t.S > t.P) t.S = t.P;
        t.Name = name;
        return t;
    }

    /// <summary>The declared type written into SQLite: keeps the T-SQL name and gets the right affinity.</summary>
    public string SqliteDecl()
    {
        switch (K)
        {
            case TK.Str:
                {
                    string n = Name ?? "nvarchar";
                    if (n == "char" || n == "nchar" || n == "varchar" || n == "nvarchar" || n == "character")
                        return Len > 0 ? $"{n}({Len})" : $"{n}(2147483647)";
                    return n == "text" || n == "ntext" ? n + "(2147483647)" : n + " text";
                }
            case TK.Date: return (DateOnly ? "date" : (Name ?? "datetime")) + " text";
            case TK.Dec: return Name == "money" || Name == "smallmoney" ? Name : $"{Name ?? "decimal"}({P},{S})";
            case TK.Bin: return Name == "image" ? "image" : "varbinary";
            // "int", "real" and "integer" alone would come back from SQLite as its standard names INT/REAL/INTEGER
            case TK.Int: return "int(4)";
            case TK.Real: return "real(24)";
            default: return Name ?? ToString();
        }
    }

    public override string ToString()
    {
        switch (K)
        {
            // Every string type is reported with the Unicode names nchar or nvarchar, even when it
            // was declared char or varchar. SQL Server keeps the declared name.
            case TK.Str: return Fixed ? $"nchar({Len})" : Len > 0 ? $"nvarchar({Len})" : "nvarchar(max)";
            case TK.Int: return "int";
            case TK.BigInt: return "bigint";
            case TK.SmallInt: return "smallint";
            case TK.TinyInt: return "tinyint";
            case TK.Bit: return "bit";
            case TK.Dec: return $"decimal({P},{S})";
            case TK.Float: return "float";
            case TK.Real: return "real";
            case TK.Date: return DateOnly ? "date" : "datetime";
            default: return "varbinary(max)";
        }
    }

    static int Rank(TK k)
    {
        switch (k)
        {
            case TK.Date: return 10;
            case TK.Float: return 9;
            case TK.Real: return 8;
            case TK.Dec: return 7;
            case TK.BigInt: return 6;
            case TK.Int: return 5;
            case TK.SmallInt: return 4;
            case TK.TinyInt: return 3;
            case TK.Bit: return 2;
            case TK.Str: return 1;
            default: return 0;
        }
    }

    /// <summary>The type of an expression mixing a and b (SQL Server data type precedence).</summary>
    public static TType Combine(TType a, TType b)
    {
        if (a == null) return b;
        if (b == null) return a;
        // The addition rule (s = max of the two scales, p = max integer digits + s + 1) is used
        // here for every operator. For two decimal(10,2) values this gives decimal(11,2) even when
        // they are multiplied. SQL Server sizes the results of multiplication and division by
        // other rules.
        if (a.K == TK.Dec && b.K == TK.Dec)
        {
            int s = Math.Max(a.S, b.S);
            return new TType(TK.Dec) { S = s, P = Math.Min(38, Math.Max(a.P - a.S, b.P - b.S) + s + 1), Name = "decimal" };
        }
        if (a.K == TK.Str && b.K == TK.Str) return new TType(TK.Str) { Name = "nvarchar" };
        return Rank(a.K) >= Rank(b.K) ? a : b;
    }
}

enum TT { Id, QId, Str, Num, Var, Op, LP, RP, Comma, Dot, Semi, Bin, Raw }

class Tok
{
    public TT T;
    public string V;
    public Tok(TT t, string v) { T = t; V = v; }
    public bool Is(string kw) => T == TT.Id && string.Equals(V, kw, StringComparison.OrdinalIgnoreCase);
    public bool IsAny(params string[] kws) => T == TT.Id && kws.Any(k => string.Equals(V, k, StringComparison.OrdinalIgnoreCase));
    public bool IsOp(string o) => T == TT.Op && V == o;
    public bool IsName => T == TT.Id || T == TT.QId;
    public string U => V.ToUpperInvariant();
    public override string ToString() => V;
}

static class Lexer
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
            if ((c == 'N' || c == 'n') && i + 1 < n && s[i + 1] == '\'') { i++; c = '\''; }
            if (c == '\'' || c == '[' || c == '"')
            {
                char close = c == '[' ? ']' : c;
                var sb = new StringBuilder();
                i++;
                while (i < n)
                {
                    if (s[i] == close)
                    {
                        if (i + 1 < n && s[i + 1] == close) { sb.Append(close); i += 2; continue; }
                        break;
                    }
                    sb.Append(s[i++]);
                }
                if (i >= n) throw new SqlErr(105, $"Unclosed quotation mark after the character string '{sb}'.", 15);
                i++;
                r.Add(new Tok(c == '\'' ? TT.Str : TT.QId, sb.ToString()));
                continue;
            }
            if (c == '0' && i + 1 < n && (s[i + 1] == 'x' || s[i + 1] == 'X'))
            {
                int st = i; i += 2;
                while (i < n && Uri.IsHexDigit(s[i])) i++;
                r.Add(new Tok(TT.Bin, s.Substring(st + 2, i - st - 2)));
                continue;
            }
            if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(s[i + 1])))
            {
                int st = i;
                while (i < n && char.IsDigit(s[i])) i++;
                if (i < n && s[i] == '.') { i++; while (i < n && char.IsDigit(s[i])) i++; }
                if (i < n && (s[i] == 'e' || s[i] == 'E') && i + 1 < n && (char.IsDigit(s[i + 1]) || ((s[i + 1] == '+' || s[i + 1] == '-') && i + 2 < n && char.IsDigit(s[i + 2]))))
                {
                    i += 2;
                    while (i < n && char.IsDigit(s[i])) i++;
                }
                r.Add(new Tok(TT.Num, s.Substring(st, i - st)));
                continue;
            }
            if (char.IsLetter(c) || c == '_' || c == '@' || c == '#')
            {
                int st = i;
                i++;
                while (i < n && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '@' || s[i] == '#' || s[i] == '$')) i++;
                string w = s.Substring(st, i - st);
                r.Add(new Tok(w[0] == '@' ? TT.Var : TT.Id, w));
                continue;
            }
            switch (c)
            {
                case '(': r.Add(new Tok(TT.LP, "(")); i++; continue;
                case ')': r.Add(new Tok(TT.RP, ")")); i++; continue;
                case ',': r.Add(new Tok(TT.Comma, ",")); i++; continue;
                case '.': r.Add(new Tok(TT.Dot, ".")); i++; continue;
                case ';': r.Add(new Tok(TT.Semi, ";")); i++; continue;
            }
            string two = i + 1 < n ? s.Substring(i, 2) : "";
            if (two == "<=" || two == ">=" || two == "<>" || two == "!=" || two == "!<" || two == "!>" || two == "||" || two == "+=" || two == "-=" || two == "*=" || two == "/=")
            {
                r.Add(new Tok(TT.Op, two)); i += 2; continue;
            }
            r.Add(new Tok(TT.Op, c.ToString()));
            i++;
        }
        return r;
    }

    static readonly string[] Starters = { "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "EXEC", "EXECUTE", "TRUNCATE", "DBCC",
                                          "USE", "SET", "DECLARE", "PRINT", "BEGIN", "COMMIT", "ROLLBACK", "IF", "WITH", "RETURN", "SAVE", "GRANT", "MERGE" };

    /// <summary>Splits a batch into statements: at ';' and where a new statement keyword starts.</summary>
    public static List<List<Tok>> Split(List<Tok> toks)
    {
        var res = new List<List<Tok>>();
        var cur = new List<Tok>();
        int depth = 0;
        string first = null;      // first keyword of the (effective) statement
        bool mainSeen = false;    // WITH: main statement seen; INSERT: SELECT/VALUES seen; UPDATE: SET seen; IF: body started
        bool rest = false;        // CREATE PROC: everything up to the end of the batch
        bool view = false;        // CREATE VIEW: everything up to the end of the batch or a ';'
        void Flush() { if (cur.Count > 0) res.Add(cur); cur = new List<Tok>(); first = null; mainSeen = false; rest = false; view = false; }
        for (int i = 0; i < toks.Count; i++)
        {
            var t = toks[i];
            if (rest) { cur.Add(t); continue; }
            if (t.T == TT.LP) depth++;
            if (t.T == TT.RP) depth--;
            if (depth == 0 && t.T == TT.Semi) { Flush(); continue; }
            if (depth == 0 && t.T == TT.Id && cur.Count > 0 && Starters.Contains(t.U) && !view)
            {
                var prev = cur[cur.Count - 1];
                string u = t.U;
                bool split = true;
                if (prev.IsAny("UNION", "ALL", "EXCEPT", "INTERSECT", "ON", "AS") || prev.T == TT.LP) split = false;
                else if (first == "WITH" && !mainSeen && (u == "SELECT" || u == "INSERT" || u == "UPDATE" || u == "DELETE")) { split = false; mainSeen = true; first = u; if (u == "INSERT" || u == "UPDATE") mainSeen = false; }
                else if (first == "INSERT" && !mainSeen && (u == "SELECT" || u == "EXEC" || u == "EXECUTE" || u == "WITH")) { split = false; mainSeen = true; }
                else if (first == "UPDATE" && !mainSeen && u == "SET") { split = false; mainSeen = true; }
                else if (first == "IF" && !mainSeen) { split = false; mainSeen = true; first = u; if (u == "INSERT" || u == "UPDATE" || u == "WITH") mainSeen = false; }
                else if (first == "BEGIN" && cur.Count == 1) split = false;
                else if ((u == "TRAN" || u == "TRANSACTION")) split = false;
                if (split) Flush();
            }
            if (depth == 0 && first == "INSERT" && t.Is("VALUES")) mainSeen = true;
            cur.Add(t);
            if (cur.Count == 1 && t.T == TT.Id) first = t.U;
            if (cur.Count >= 2 && (cur[0].Is("CREATE") || cur[0].Is("ALTER")))
            {
                var k = cur[cur.Count - 1];
                if (cur.Count <= 4 && k.IsAny("PROC", "PROCEDURE", "FUNCTION", "TRIGGER")) rest = true;
                if (cur.Count <= 4 && k.Is("VIEW")) view = true;
            }
        }
        Flush();
        return res;
    }
}

/// <summary>Columns of one table, view, CTE or derived table.</summary>
class ColSet
{
    public string Name;
    public List<(string Name, TType Type)> Cols = new List<(string, TType)>();
    public TType Find(string c)
    {
        foreach (var x in Cols) if (string.Equals(x.Name, c, StringComparison.OrdinalIgnoreCase)) return x.Type;
        return null;
    }
    public bool Has(string c) => Cols.Any(x => string.Equals(x.Name, c, StringComparison.OrdinalIgnoreCase));
}

class SelItem
{
    public int A, E;            // whole item
    public int XA, XE;          // expression part
    public string Alias;        // output name given by AS / = / trailing name
    public bool Star;
    public string StarQual;
    public bool Assign;         // SELECT @v = expr
    public string Var;
}

/// <summary>Schema information the translator needs (provided by the engine).</summary>
interface ISchema
{
    ColSet Table(string name);           // table or view (may be schema-qualified), or null
    string IdentityColumn(string table);
    TType VarType(string name);
    Session Session { get; }
}

/// <summary>Translation of one T-SQL statement (already normalised) into SQLite SQL.</summary>
class Tx
{
    public readonly List<Tok> T;
    readonly int[] match;
    readonly ISchema db;
    public readonly Dictionary<string, ColSet> Sources = new Dictionary<string, ColSet>(StringComparer.OrdinalIgnoreCase);
    readonly List<ColSet> order = new List<ColSet>();

    static readonly HashSet<string> Reserved = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
    {
        "SELECT","FROM","WHERE","GROUP","ORDER","BY","HAVING","UNION","ALL","EXCEPT","INTERSECT","INNER","LEFT","RIGHT","FULL","OUTER",
        "CROSS","JOIN","ON","AND","OR","NOT","IN","IS","NULL","LIKE","BETWEEN","EXISTS","CASE","WHEN","THEN","ELSE","END","AS","DISTINCT",
        "TOP","PERCENT","INTO","VALUES","SET","INSERT","UPDATE","DELETE","WITH","OPTION","FOR","LIMIT","OFFSET","FETCH","ASC","DESC",
        "COLLATE","ESCAPE","APPLY","PIVOT","UNPIVOT","OVER","OUTPUT","DEFAULT","WINDOW","ROWS","NEXT","ONLY","USING","WHILE","RETURN"
    };
    static readonly string[] ClauseEnd = { "FROM", "INTO", "WHERE", "GROUP", "ORDER", "HAVING", "UNION", "EXCEPT", "INTERSECT", "OPTION", "FOR", "WINDOW" };

    public Tx(List<Tok> toks, ISchema schema)
    {
        T = toks;
        db = schema;
        match = new int[T.Count];
        var st = new Stack<int>();
        for (int i = 0; i < T.Count; i++)
        {
            match[i] = -1;
            if (T[i].T == TT.LP) st.Push(i);
            else if (T[i].T == TT.RP && st.Count > 0) { int j = st.Pop(); match[j] = i; match[i] = j; }
        }
        if (st.Count > 0) throw new SqlErr(102, $"Incorrect syntax near '{T[T.Count - 1].V}'.", 15);
        BuildScope();
    }

    public int Match(int i) => match[i];
    Tok At(int i) => i >= 0 && i < T.Count ? T[i] : null;

    // ------------------------------------------------------------------ scope

    void AddSource(string key, ColSet cs)
    {
        if (!Sources.ContainsKey(key)) Sources[key] = cs;
        if (!order.Contains(cs)) order.Add(cs);
    }

    string AliasAfter(int j)
    {
        var a = At(j);
        if (a != null && a.Is("AS")) a = At(j + 1);
        if (a != null && (a.T == TT.QId || (a.T == TT.Id && !Reserved.Contains(a.V)))) return a.V;
        return null;
    }

    void BuildScope()
    {
        var ctes = new List<(string name, List<string> cols, int a, int b)>();
        int k = 0;
        if (T.Count > 0 && T[0].Is("WITH"))
        {
            k = 1;
            while (k < T.Count && T[k].IsName)
            {
                string name = T[k].V;
                k++;
                List<string> cols = null;
                if (At(k)?.T == TT.LP) { cols = new List<string>(); for (int j = k + 1; j < match[k]; j++) if (T[j].IsName) cols.Add(T[j].V); k = match[k] + 1; }
                if (!(At(k)?.Is("AS") ?? false) || At(k + 1)?.T != TT.LP) break;
                ctes.Add((name, cols, k + 2, match[k + 1]));
                k = match[k + 1] + 1;
                if (At(k)?.T == TT.Comma) k++; else break;
            }
        }
        var cteNames = new HashSet<string>(ctes.Select(c => c.name), StringComparer.OrdinalIgnoreCase);
        // Tables and views named anywhere in the statement.
        for (int i = 0; i < T.Count; i++)
        {
            var t = T[i];
            if (!t.IsName || (i > 0 && T[i - 1].T == TT.Dot) || At(i + 1)?.T == TT.LP) continue;
            if (t.T == TT.Id && Reserved.Contains(t.V)) continue;
            string name = t.V; int last = i;
            if (At(i + 1)?.T == TT.Dot && At(i + 2) != null && At(i + 2).IsName && db.Session.Attached.Contains(t.V)) { name = t.V + "." + T[i + 2].V; last = i + 2; }
            else if (At(i + 1)?.T == TT.Dot) continue;
            if (cteNames.Contains(name)) continue;
            var cs = db.Table(name);
            if (cs == null) continue;
            AddSource(cs.Name, cs);
            string alias = AliasAfter(last + 1);
            if (alias != null && db.Table(alias) == null) AddSource(alias, cs);
        }
        foreach (var c in ctes)
        {
            var cs = new ColSet { Name = c.name };
            int sel = c.a;
            while (sel < c.b && T[sel].T == TT.LP) sel++;
            if (sel < c.b && T[sel].Is("SELECT"))
            {
                var items = SelectItems(sel, c.b, out _);
                for (int j = 0; j < items.Count; j++)
                {
                    var it = items[j];
                    if (it.Star) { foreach (var src in StarSources(it.StarQual)) cs.Cols.AddRange(src.Cols); continue; }
                    string nm = c.cols != null && j < c.cols.Count ? c.cols[j] : OutputName(it);
                    cs.Cols.Add((nm, Infer(it.XA, it.XE)));
                }
            }
            AddSource(c.name, cs);
            for (int i = c.b; i < T.Count; i++)
                if (T[i].IsName && string.Equals(T[i].V, c.name, StringComparison.OrdinalIgnoreCase) && (i == 0 || T[i - 1].T != TT.Dot))
                {
                    string alias = AliasAfter(i + 1);
                    if (alias != null) AddSource(alias, cs);
                }
        }
        // Derived tables: ( SELECT ... ) alias
        for (int i = 0; i < T.Count; i++)
        {
            if (T[i].T != TT.LP || !(At(i + 1)?.Is("SELECT") ?? false)) continue;
            string alias = AliasAfter(match[i] + 1);
            if (alias == null || Sources.ContainsKey(alias)) continue;
            var cs = new ColSet { Name = alias };
            foreach (var it in SelectItems(i + 1, match[i], out _))
            {
                if (it.Star) { foreach (var src in StarSources(it.StarQual)) cs.Cols.AddRange(src.Cols); continue; }
                cs.Cols.Add((OutputName(it), Infer(it.XA, it.XE)));
            }
            AddSource(alias, cs);
        }
    }

    public IEnumerable<ColSet> StarSources(string qual)
    {
        if (qual != null) { if (Sources.TryGetValue(qual, out var s)) yield return s; yield break; }
        foreach (var s in order) yield return s;
    }

    TType Column(string qual, string name)
    {
        if (qual != null && Sources.TryGetValue(qual, out var s)) { var t = s.Find(name); if (t != null) return t; }
        foreach (var cs in order) { var t = cs.Find(name); if (t != null) return t; }
        return null;
    }

    // ------------------------------------------------------------------ select lists

    /// <summary>The items of the select list that starts at T[sel] (SELECT), ending before FROM etc. or at end.</summary>
    public List<SelItem> SelectItems(int sel, int end, out int stop)
    {
        var items = new List<SelItem>();
        int i = sel + 1;
        if (At(i)?.IsAny("DISTINCT", "ALL") ?? false) i++;
        if (At(i)?.Is("TOP") ?? false)
        {
            i++;
            i = At(i)?.T == TT.LP ? match[i] + 1 : i + 1;
            if (At(i)?.Is("PERCENT") ?? false) i++;
            if ((At(i)?.Is("WITH") ?? false) && (At(i + 1)?.Is("TIES") ?? false)) i += 2;
        }
        int a = i;
        while (true)
        {
            bool atEnd = i >= end || (T[i].T == TT.Id && ClauseEnd.Contains(T[i].U)) || T[i].T == TT.RP || T[i].T == TT.Semi;
            if (atEnd || T[i].T == TT.Comma)
            {
                if (i > a) items.Add(MakeItem(a, i));
                if (atEnd) break;
                a = i + 1;
            }
            if (T[i].T == TT.LP) i = match[i];
            i++;
        }
        stop = i;
        return items;
    }

    SelItem MakeItem(int a, int e)
    {
        var it = new SelItem { A = a, E = e, XA = a, XE = e };
        if (e - a == 1 && T[a].IsOp("*")) { it.Star = true; return it; }
        if (e - a == 3 && T[a].IsName && T[a + 1].T == TT.Dot && T[a + 2].IsOp("*")) { it.Star = true; it.StarQual = T[a].V; return it; }
        if (e - a > 2 && T[a].T == TT.Var && T[a + 1].IsOp("=")) { it.Assign = true; it.Var = T[a].V.ToLowerInvariant(); it.XA = a + 2; return it; }
        if (e - a > 2 && (T[a].IsName || T[a].T == TT.Str) && T[a + 1].IsOp("=")) { it.Alias = T[a].V; it.XA = a + 2; return it; }
        if (e - a >= 3 && T[e - 2].Is("AS") && (T[e - 1].IsName || T[e - 1].T == TT.Str)) { it.Alias = T[e - 1].V; it.XE = e - 2; return it; }
        if (e - a >= 2 && (T[e - 1].T == TT.QId || T[e - 1].T == TT.Str || (T[e - 1].T == TT.Id && !Reserved.Contains(T[e - 1].V))))
        {
            var p = T[e - 2];
            if (p.T == TT.RP || p.T == TT.Num || p.T == TT.Str || p.T == TT.Var || (p.T == TT.Id && !Reserved.Contains(p.V)) || p.T == TT.QId || p.Is("END") || p.Is("NULL"))
            { it.Alias = T[e - 1].V; it.XE = e - 1; }
        }
        return it;
    }

    public string OutputName(SelItem it)
    {
        if (it.Alias != null) return it.Alias;
        if (it.XE > it.XA && T[it.XE - 1].IsName && (it.XE - it.XA == 1 || T[it.XE - 2].T == TT.Dot)) return T[it.XE - 1].V;
        return "";
    }

    /// <summary>Index of the SELECT that produces the statement's result set, or -1.</summary>
    public int MainSelect()
    {
        int i = 0;
        while (i < T.Count && T[i].T == TT.LP) i++;
        if (At(i)?.Is("SELECT") ?? false) return i;
        if (At(0)?.Is("WITH") ?? false)
        {
            for (int j = 1; j < T.Count; j++)
            {
                if (T[j].T == TT.LP) { j = match[j]; continue; }
                if (T[j].Is("SELECT")) return j;
                if (T[j].IsAny("INSERT", "UPDATE", "DELETE")) return -1;
            }
        }
        return -1;
    }

    // ------------------------------------------------------------------ type inference

    static readonly HashSet<string> IntFuncs = new HashSet<string> { "COUNT", "LEN", "CHARINDEX", "PATINDEX", "DATALENGTH", "DATEDIFF", "DATEPART", "YEAR", "MONTH", "DAY", "ASCII", "UNICODE", "ISDATE", "ISNUMERIC", "DB_ID", "OBJECT_ID", "SIGN", "@@ROWCOUNT", "@@SPID", "@@ERROR", "@@TRANCOUNT" };
    static readonly HashSet<string> StrFuncs = new HashSet<string> { "LEFT", "RIGHT", "SUBSTRING", "UPPER", "LOWER", "LTRIM", "RTRIM", "TRIM", "REPLACE", "STR", "SPACE", "REPLICATE", "DB_NAME", "NEWID", "CONCAT", "FORMAT", "DATENAME", "CHAR", "NCHAR", "STUFF", "REVERSE", "QUOTENAME", "SUSER_SNAME", "SUSER_NAME", "USER_NAME", "HOST_NAME", "APP_NAME", "OBJECT_NAME" };
    static readonly HashSet<string> DateFuncs = new HashSet<string> { "GETDATE", "SYSDATETIME", "GETUTCDATE", "SYSUTCDATETIME", "DATEADD", "CURRENT_TIMESTAMP", "EOMONTH" };
    static readonly string[] Binary = { "+", "-", "*", "/", "%", "||", "&", "|", "^" };

    public static TType NumLiteral(string v)
    {
        if (v.Contains('e') || v.Contains('E')) return new TType(TK.Float) { Name = "float" };
        if (v.Contains('.'))
        {
            string[] p = v.Split('.');
            string ip = p[0].TrimStart('0');
            int s = p[1].Length;
            return new TType(TK.Dec) { P = Math.Max(1, Math.Min(38, ip.Length + s)), S = s, Name = "numeric" };
        }
        if (long.TryParse(v, out var l) && l <= int.MaxValue) return new TType(TK.Int) { Name = "int" };
        return new TType(TK.Dec) { P = Math.Min(38, v.Length), S = 0, Name = "numeric" };
    }

    int EndOfCase(int i)
    {
        int d = 0;
        for (int j = i; j < T.Count; j++)
        {
            if (T[j].T == TT.LP) { j = match[j]; continue; }
            if (T[j].Is("CASE")) d++;
            else if (T[j].Is("END")) { d--; if (d == 0) return j; }
        }
        return T.Count - 1;
    }

    /// <summary>The type of the expression T[a..b), or null when unknown.</summary>
    public TType Infer(int a, int b)
    {
        if (a >= b) return null;
        while (T[a].T == TT.LP && match[a] == b - 1) { a++; b--; if (a >= b) return null; }
        if (T[a].Is("SELECT"))
        {
            var items = SelectItems(a, b, out _);
            return items.Count > 0 && !items[0].Star ? Infer(items[0].XA, items[0].XE) : null;
        }
        // split at binary operators of depth 0
        var parts = new List<(int, int)>();
        var ops = new List<string>();
        int st = a;
        bool expectOperand = true;
        for (int i = a; i < b; i++)
        {
            var t = T[i];
            if (t.T == TT.LP) { i = match[i]; expectOperand = false; continue; }
            if (t.Is("CASE")) { i = EndOfCase(i); expectOperand = false; continue; }
            if (t.T == TT.Op && Binary.Contains(t.V) && !expectOperand)
            {
                parts.Add((st, i)); ops.Add(t.V); st = i + 1; expectOperand = true; continue;
            }
            if (t.T == TT.Op && (t.V == "=" || t.V == "<" || t.V == ">" || t.V == "<=" || t.V == ">=" || t.V == "<>" || t.V == "!=")) return new TType(TK.Bit) { Name = "bit" };
            if (t.T != TT.Op) expectOperand = false;
        }
        parts.Add((st, b));
        if (parts.Count > 1)
        {
            if (ops.Contains("||")) return new TType(TK.Str) { Name = "nvarchar" };
            TType r = null;
            foreach (var p in parts) r = TType.Combine(r, Infer(p.Item1, p.Item2));
            return r;
        }
        return Operand(a, b);
    }

    TType Operand(int a, int b)
    {
        var t = T[a];
        if ((t.IsOp("-") || t.IsOp("+") || t.IsOp("~")) && b - a > 1) return Infer(a + 1, b);
        switch (t.T)
        {
            case TT.Num: return NumLiteral(t.V);
            case TT.Str: return new TType(TK.Str) { Name = "varchar" };
            case TT.Bin: return new TType(TK.Bin);
            case TT.Var:
                {
                    string u = t.U;
                    if (u == "@@IDENTITY") return new TType(TK.Dec) { P = 38, S = 0, Name = "numeric" };
                    if (u == "@@VERSION" || u == "@@SERVERNAME") return new TType(TK.Str) { Name = "nvarchar" };
                    if (u.StartsWith("@@")) return new TType(TK.Int) { Name = "int" };
                    return db.VarType(t.V);
                }
            case TT.Raw: return null;
        }
        if (t.Is("NULL")) return null;
        if (t.Is("CASE"))
        {
            TType r = null;
            int end = EndOfCase(a);
            int d = 0;
            for (int i = a + 1; i < end; i++)
            {
                if (T[i].T == TT.LP) { i = match[i]; continue; }
                if (T[i].Is("CASE")) { i = EndOfCase(i); continue; }
                if (d == 0 && (T[i].Is("THEN") || T[i].Is("ELSE")))
                {
                    int j = i + 1;
                    while (j < end && !(T[j].IsAny("WHEN", "ELSE"))) { if (T[j].T == TT.LP) j = match[j]; else if (T[j].Is("CASE")) j = EndOfCase(j); j++; }
                    r = TType.Combine(r, Infer(i + 1, Math.Min(j, end)));
                    i = j - 1;
                }
            }
            return r;
        }
        if (t.T == TT.Id && At(a + 1)?.T == TT.LP)
        {
            string f = t.U;
            int lp = a + 1, rp = match[lp];
            var args = Args(lp);
            TType A0() => args.Count > 0 ? Infer(args[0].Item1, args[0].Item2) : null;
            if (f == "COUNT") return new TType(TK.Int) { Name = "int" };
            if (f == "COUNT_BIG") return new TType(TK.BigInt) { Name = "bigint" };
            if (f == "SUM" || f == "AVG")
            {
                var x = args.Count > 0 && T[args[0].Item1].Is("DISTINCT") ? Infer(args[0].Item1 + 1, args[0].Item2) : A0();
                if (x == null) return null;
                if (x.K == TK.Dec) return new TType(TK.Dec) { P = 38, S = f == "AVG" ? Math.Max(6, x.S) : x.S, Name = "decimal" };
                if (x.K == TK.SmallInt || x.K == TK.TinyInt || x.K == TK.Bit) return new TType(TK.Int) { Name = "int" };
                if (x.K == TK.Str || x.K == TK.Date) return new TType(TK.Float) { Name = "float" };
                return x;
            }
            if (f == "MIN" || f == "MAX" || f == "ABS" || f == "ROUND") return A0();
            if (f == "FLOOR" || f == "CEILING") { var x = A0(); return x?.K == TK.Dec ? new TType(TK.Dec) { P = x.P, S = 0, Name = "numeric" } : x; }
            if (f == "ISNULL") return A0() ?? (args.Count > 1 ? Infer(args[1].Item1, args[1].Item2) : null);
            if (f == "COALESCE" || f == "NULLIF" || f == "IFNULL")
            {
                TType r = null;
                foreach (var x in args) r = TType.Combine(r, Infer(x.Item1, x.Item2));
                return r;
            }
            if (f == "IIF" && args.Count == 3) return TType.Combine(Infer(args[1].Item1, args[1].Item2), Infer(args[2].Item1, args[2].Item2));
            if (f == "CAST" || f == "TRY_CAST")
            {
                for (int i = lp + 1; i < rp; i++)
                {
                    if (T[i].T == TT.LP) { i = match[i]; continue; }
                    if (T[i].Is("AS")) return TType.Parse(Text(i + 1, rp));
                }
                return null;
            }
            if (f == "CONVERT" || f == "TRY_CONVERT") return args.Count > 0 ? TType.Parse(Text(args[0].Item1, args[0].Item2)) : null;
            if (f == "SCOPE_IDENTITY" || f == "IDENT_CURRENT") return new TType(TK.Dec) { P = 38, S = 0, Name = "numeric" };
            if (f == "POWER" || f == "SQRT" || f == "RAND" || f == "LOG" || f == "EXP") return new TType(TK.Float) { Name = "float" };
            if (IntFuncs.Contains(f)) return new TType(TK.Int) { Name = "int" };
            if (StrFuncs.Contains(f)) return new TType(TK.Str) { Name = "nvarchar" };
            if (DateFuncs.Contains(f)) return new TType(TK.Date) { Name = "datetime", DateOnly = f == "EOMONTH" };
            return null;
        }
        if (t.Is("CURRENT_TIMESTAMP")) return new TType(TK.Date) { Name = "datetime" };
        if (t.IsName)
        {
            // column reference, possibly qualified: a.b or s.a.b
            int e = a;
            while (e + 2 < b + 1 && At(e + 1)?.T == TT.Dot && At(e + 2) != null && At(e + 2).IsName) e += 2;
            if (e != b - 1) return null;
            string col = T[e].V;
            string qual = e >= a + 2 ? T[e - 2].V : null;
            return Column(qual, col);
        }
        return null;
    }

    public List<(int, int)> Args(int lp)
    {
        var r = new List<(int, int)>();
        int rp = match[lp];
        int st = lp + 1;
        for (int i = lp + 1; i < rp; i++)
        {
            if (T[i].T == TT.LP) { i = match[i]; continue; }
            if (T[i].T == TT.Comma) { r.Add((st, i)); st = i + 1; }
        }
        if (rp > lp + 1) r.Add((st, rp));
        return r;
    }

    public string Text(int a, int b) => string.Join(" ", T.Skip(a).Take(b - a).Select(x => x.T == TT.LP || x.T == TT.RP || x.T == TT.Comma ? x.V : x.V)).Replace(" ( ", "(").Replace(" (", "(").Replace(" )", ")").Replace("( ", "(").Replace(" ,", ",");

    // ------------------------------------------------------------------ translation

    public static string Q(string ident) => "\"" + ident.Replace("\"", "\"\"") + "\"";
    public static string Lit(string s) => "'" + s.Replace("'", "''") + "'";

    /// <summary>The operand that ends at T[k] (inclusive): its start index.</summary>
    int OperandStart(int k, int a)
    {
        if (k < a) return -1;
        var t = T[k];
        if (t.T == TT.RP)
        {
            int m = match[k];
            if (m - 1 >= a && T[m - 1].T == TT.Id && !Reserved.Contains(T[m - 1].V)) return m - 1;
            return m;
        }
        if (t.Is("END"))
        {
            int d = 0;
            for (int j = k; j >= a; j--)
            {
                if (T[j].T == TT.RP) { j = match[j]; continue; }
                if (T[j].Is("END")) d++;
                else if (T[j].Is("CASE")) { d--; if (d == 0) return j; }
            }
            return -1;
        }
        if (t.IsName)
        {
            int s = k;
            while (s - 2 >= a && T[s - 1].T == TT.Dot && T[s - 2].IsName) s -= 2;
            return s;
        }
        if (t.T == TT.Str || t.T == TT.Num || t.T == TT.Var) return k;
        return -1;
    }

    /// <summary>The operand that starts at T[k]: its end index (exclusive).</summary>
    int OperandEnd(int k, int b)
    {
        if (k >= b) return -1;
        var t = T[k];
        if ((t.IsOp("-") || t.IsOp("+")) && k + 1 < b) return OperandEnd(k + 1, b);
        if (t.T == TT.LP) return match[k] + 1;
        if (t.Is("CASE")) return EndOfCase(k) + 1;
        if (t.T == TT.Id && At(k + 1)?.T == TT.LP) return match[k + 1] + 1;
        if (t.IsName)
        {
            int e = k;
            while (e + 2 < b && T[e + 1].T == TT.Dot && T[e + 2].IsName) e += 2;
            return e + 1;
        }
        if (t.T == TT.Str || t.T == TT.Num || t.T == TT.Var) return k + 1;
        return -1;
    }

    TType TypeBefore(int opIdx, int a) { int s = OperandStart(opIdx - 1, a); return s < 0 ? null : Infer(s, opIdx); }
    TType TypeAfter(int opIdx, int b) { int e = OperandEnd(opIdx + 1, b); return e < 0 ? null : Infer(opIdx + 1, e); }

    static bool IsCompare(Tok t) => t != null && t.T == TT.Op && (t.V == "=" || t.V == "<" || t.V == ">" || t.V == "<=" || t.V == ">=" || t.V == "<>" || t.V == "!=");

    static bool NumericText(string s, out string norm)
    {
        norm = s.Trim();
        return norm.Length > 0 && double.TryParse(norm, NumberStyles.Float, CultureInfo.InvariantCulture, out _) && !norm.Contains(',') && char.IsDigit(norm[norm.Length - 1]);
    }

    /// <summary>Translates T[a..b) into SQLite SQL.</summary>
    public string Walk(int a, int b)
    {
        var sb = new StringBuilder();
        string limit = null, offset = null;
        void Emit(string s) { if (sb.Length > 0) sb.Append(' '); sb.Append(s); }
        for (int i = a; i < b; i++)
        {
            var t = T[i];
            switch (t.T)
            {
                case TT.LP:
                    {
                        int j = match[i];
                        Emit("(" + Walk(i + 1, j) + ")");
                        i = j;
                        continue;
                    }
                case TT.Str:
                    {
                        // A quoted literal compared with a number or a date is converted the SQL Server way.
                        TType other = null;
                        if (IsCompare(At(i - 1)) || (At(i - 1)?.Is("BETWEEN") ?? false)) other = TypeBefore(i - 1, a);
                        else if (IsCompare(At(i + 1))) other = TypeAfter(i + 1, b);
                        else if ((At(i - 1)?.Is("AND") ?? false) && (At(i - 3)?.Is("BETWEEN") ?? false)) other = TypeBefore(i - 3, a);
                        if (other != null && other.IsNumeric && NumericText(t.V, out var num)) Emit(num.StartsWith("+") ? num.Substring(1) : num);
                        else if (other != null && other.K == TK.Date && TDate.TryParse(t.V, out var dt)) Emit(Lit(TDate.Canon(dt)));
                        else Emit(Lit(t.V));
                        continue;
                    }
                case TT.Num: Emit(t.V.StartsWith(".") ? "0" + t.V : t.V); continue;
                case TT.Bin: Emit("X'" + (t.V.Length % 2 == 1 ? "0" : "") + t.V + "'"); continue;
                case TT.QId: Emit(Q(t.V)); continue;
                case TT.Raw: Emit(t.V); continue;
                case TT.Semi: continue;
                case TT.Comma: sb.Append(','); continue;
                case TT.Dot: sb.Append('.'); if (i + 1 < b) { var nx = T[i + 1]; sb.Append(nx.T == TT.QId ? Q(nx.V) : nx.IsOp("*") ? "*" : nx.V); i++; } continue;
                case TT.Var: Emit(VarText(t)); continue;
                case TT.Op:
                    {
                        string o = t.V;
                        if (o == "+")
                        {
                            var lt = TypeBefore(i, a); var rt = TypeAfter(i, b);
                            bool ls = lt?.K == TK.Str, rs = rt?.K == TK.Str;
                            if ((ls && (rs || rt == null)) || (rs && lt == null)) o = "||";
                        }
                        else if (o == "!<") o = ">=";
                        else if (o == "!>") o = "<=";
                        Emit(o);
                        continue;
                    }
            }
            // identifiers and keywords
            string u = t.U;
            if (u == "SELECT") { Emit(SelectHead(ref i, b, ref limit)); continue; }
            if (u == "OFFSET" && i + 2 < b && T[i + 2].IsAny("ROW", "ROWS")) { offset = T[i + 1].V; i += 2; continue; }
            if (u == "FETCH" && i + 4 < b && T[i + 1].IsAny("FIRST", "NEXT")) { limit = T[i + 2].V; i += 4; if (At(i + 1)?.Is("ONLY") ?? false) i++; continue; }
            // Any collation name becomes BINARY when it contains _CS or BIN, and TSQLTEXT
            // otherwise. SQL Server applies the named collation itself.
            if (u == "COLLATE" && i + 1 < b) { Emit("COLLATE " + (T[i + 1].V.IndexOf("_CS", StringComparison.OrdinalIgnoreCase) >= 0 || T[i + 1].V.IndexOf("BIN", StringComparison.OrdinalIgnoreCase) >= 0 ? "BINARY" : "TSQLTEXT")); i++; continue; }
            if (u == "CURRENT_TIMESTAMP") { Emit("tsql_getdate()"); continue; }
            // These functions always give the fixed name 'dbo'. In SQL Server, CURRENT_USER and
            // SESSION_USER give the current database user, and SYSTEM_USER gives the login name.
            if (u == "CURRENT_USER" || u == "SYSTEM_USER" || u == "SESSION_USER") { Emit("'dbo'"); continue; }
            if (i + 1 < b && T[i + 1].T == TT.LP && match[i + 1] < b && (!Reserved.Contains(t.V) || u == "LEFT" || u == "RIGHT"))
            {
                Emit(Function(i));
                i = match[i + 1];
                continue;
            }
            if (t.V.StartsWith("#")) { Emit(Q(t.V)); continue; }
            Emit(t.V);
        }
        if (limit != null || offset != null) Emit("LIMIT " + (limit ?? "-1") + (offset != null ? " OFFSET " + offset : ""));
        return sb.ToString();
    }

    string VarText(Tok t)
    {
        string u = t.U;
        var s = db.Session;
        switch (u)
        {
            case "@@IDENTITY": return s.LastIdentity == null ? "NULL" : Convert.ToString(s.LastIdentity, CultureInfo.InvariantCulture);
            case "@@ROWCOUNT": return s.LastRowCount.ToString(CultureInfo.InvariantCulture);
            case "@@SPID": return s.Spid.ToString(CultureInfo.InvariantCulture);
            // @@ERROR and @@TRANCOUNT are always 0 here. In SQL Server they give the error number
            // of the previous statement and the number of open transactions.
            case "@@ERROR": case "@@TRANCOUNT": case "@@LANGID": return "0";
            // @@DATEFIRST is fixed at 7 here. In SQL Server, SET DATEFIRST and the session
            // language can change it.
            case "@@DATEFIRST": return "7";
            case "@@VERSION": return Lit("Microsoft SQL Server 2012 (stand-in: a small TDS server over SQLite)");
            case "@@SERVERNAME": case "@@SERVICENAME": return "'MSSQLSERVER'";
        }
        if (u.StartsWith("@@")) return "NULL";
        return t.V.ToLowerInvariant();
    }

    string SelectHead(ref int i, int b, ref string limit)
    {
        var sb = new StringBuilder("SELECT");
        int sel = i;
        int k = i + 1;
        if (At(k)?.IsAny("DISTINCT", "ALL") ?? false) { sb.Append(' ').Append(T[k].U); k++; }
        if (At(k)?.Is("TOP") ?? false)
        {
            k++;
            string n;
            if (At(k)?.T == TT.LP) { n = Walk(k + 1, match[k]); k = match[k] + 1; }
            else { n = T[k].V; k++; }
            bool percent = false;
            // With PERCENT no limit is set, so every row comes back. SQL Server returns only that
            // percentage of the rows.
            if (At(k)?.Is("PERCENT") ?? false) { percent = true; k++; }
            // WITH TIES is skipped, so LIMIT stops at exactly n rows. SQL Server also returns the
            // rows that tie with the last one in the ORDER BY.
            if ((At(k)?.Is("WITH") ?? false) && (At(k + 1)?.Is("TIES") ?? false)) k += 2;
            if (!percent) limit = n;
        }
        var items = SelectItems(sel, b, out int stop);
        var parts = new List<string>();
        foreach (var it in items)
        {
            if (it.Star) { parts.Add(it.StarQual != null ? QName(it.StarQual) + ".*" : "*"); continue; }
            string x = Walk(it.XA, it.XE);
            if (it.Alias != null) x += " AS " + Q(it.Alias);
            parts.Add(x);
        }
        sb.Append(' ').Append(string.Join(", ", parts));
        i = stop - 1;
        return sb.ToString();
    }

    string QName(string n) => n.StartsWith("#") ? Q(n) : Q(n);

    string Function(int i)
    {
        string f = T[i].U;
        int lp = i + 1, rp = match[lp];
        var args = Args(lp);
        var s = db.Session;
        string A(int k) => k < args.Count ? Walk(args[k].Item1, args[k].Item2) : "NULL";
        string Part(int k) => k < args.Count ? Lit(T[args[k].Item1].V.ToLowerInvariant()) : "'day'";
        string Coll(string x) => "(" + x + " COLLATE TSQLTEXT)";
        switch (f)
        {
            case "ISNULL": return $"IFNULL({A(0)}, {A(1)})";
            case "LEN": return $"tsql_len({A(0)})";
            case "LEFT": return Coll($"tsql_left({A(0)}, {A(1)})");
            case "RIGHT": return Coll($"tsql_right({A(0)}, {A(1)})");
            case "SUBSTRING": return Coll($"tsql_substring({A(0)}, {A(1)}, {A(2)})");
            case "CHARINDEX": return args.Count > 2 ? $"tsql_charindex({A(0)}, {A(1)}, {A(2)})" : $"tsql_charindex({A(0)}, {A(1)})";
            case "UPPER": return Coll($"tsql_upper({A(0)})");
            case "LOWER": return Coll($"tsql_lower({A(0)})");
            case "REPLACE": return Coll($"tsql_replace({A(0)}, {A(1)}, {A(2)})");
            case "LTRIM": return Coll($"ltrim({A(0)}, ' ')");
            case "RTRIM": return Coll($"rtrim({A(0)}, ' ')");
            case "TRIM": return Coll($"trim({A(0)}, ' ')");
            case "GETDATE": case "SYSDATETIME": return "tsql_getdate()";
            case "YEAR": return $"tsql_year({A(0)})";
            case "MONTH": return $"tsql_month({A(0)})";
            case "DAY": return $"tsql_day({A(0)})";
            case "DATEPART": return $"tsql_datepart({Part(0)}, {A(1)})";
            case "DATEDIFF": case "DATEDIFF_BIG": return $"tsql_datediff({Part(0)}, {A(1)}, {A(2)})";
            case "DATEADD": return $"tsql_dateadd({Part(0)}, {A(1)}, {A(2)})";
            case "CAST": case "TRY_CAST":
                for (int k = lp + 1; k < rp; k++)
                {
                    if (T[k].T == TT.LP) { k = match[k]; continue; }
                    if (T[k].Is("AS")) return $"tsql_cast({Walk(lp + 1, k)}, {Lit(Text(k + 1, rp))})";
                }
                throw new SqlErr(1035, "Incorrect syntax near 'CAST', expected 'AS'.", 15);
            case "CONVERT": case "TRY_CONVERT":
                return $"tsql_convert({Lit(Text(args[0].Item1, args[0].Item2))}, {A(1)}, {(args.Count > 2 ? A(2) : "NULL")})";
            case "FLOOR": return $"tsql_floor({A(0)})";
            case "CEILING": return $"tsql_ceiling({A(0)})";
            case "ROUND": return $"tsql_round({A(0)}, {A(1)})";
            case "COUNT_BIG": return "count(" + Walk(lp + 1, rp) + ")";
            // SCOPE_IDENTITY reads the same session value as @@IDENTITY here. In SQL Server,
            // SCOPE_IDENTITY is limited to the current scope, so identities generated by triggers,
            // for example, do not change it.
            case "SCOPE_IDENTITY": return s.LastIdentity == null ? "NULL" : Convert.ToString(s.LastIdentity, CultureInfo.InvariantCulture);
            case "DB_NAME": return args.Count == 0 ? Lit(s.Db) : $"tsql_dbname({A(0)})";
            case "DB_ID": return args.Count == 0 ? (s.Srv.Find(s.Db)?.Id ?? 1).ToString(CultureInfo.InvariantCulture) : $"tsql_dbid({A(0)})";
        }
        // anything else (SUM, COUNT, MIN, MAX, COALESCE, ABS, ...) passes through
        return T[i].V + "(" + Walk(lp + 1, rp) + ")";
    }

    /// <summary>Wraps a value being stored into a column of type t so that it is stored the SQL Server way.</summary>
    public static string StoreAs(string expr, TType t)
    {
        if (t == null) return expr;
        switch (t.K)
        {
            case TK.Date: return t.DateOnly ? $"tsql_date({expr})" : $"tsql_dt({expr})";
            case TK.Int: case TK.BigInt: case TK.SmallInt: case TK.TinyInt: return $"tsql_int({expr})";
            case TK.Dec: return $"tsql_dec({expr}, {t.S})";
            case TK.Float: case TK.Real: return $"tsql_float({expr})";
            case TK.Bit: return $"tsql_bit({expr})";
        }
        return expr;
    }
}
