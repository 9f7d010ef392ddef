// A stand-in for SQL Server written for this project: a small TDS server over SQLite, not the real thing.
// This file: the database registry (name -> SQLite file, persisted in <data>/databases.txt), the
// connected sessions, and the SQLite connections with the T-SQL collations and functions.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

namespace SqlServerStub;

/// <summary>
/// Keeps a registry of database names mapped to SQLite files, saved as tab-separated lines. It
/// hands out sessions that each hold at most one open SQLite connection for their current database.
/// On each connection it registers the collations and scalar functions that imitate T-SQL
/// behaviour. Session.Use opens the new connection through Server.Open before closing the old one.
/// The functions convert between SQLite values and T-SQL types, using TDate for date text.
/// </summary>
class DbEntry
{
    public string Name, Path;
    public int Id;
    public DateTime Created;
}

/// <summary>A T-SQL error that goes back to the client as an ERROR token.</summary>
class SqlErr : Exception
{
    public int Number;
    public byte Class;
    public SqlErr(int number, string msg, byte cls = 16) : base(msg) { Number = number; Class = cls; }
}

class Server
{
    public readonly string DataDir;
    readonly object lk = new object();
    readonly Dictionary<string, DbEntry> dbs = new Dictionary<string, DbEntry>(StringComparer.OrdinalIgnoreCase);
    readonly List<Session> sessions = new List<Session>();
    int nextSpid = 51;
    string RegistryFile => System.IO.Path.Combine(DataDir, "databases.txt");

    public Server(string dataDir)
    {
        DataDir = dataDir;
        // Only master is seeded here, so DB_NAME for ids 2 to 4 and DB_ID of tempdb, model or msdb
        // give null. SQL Server instead reserves those ids for its system databases. Register
        // still starts user databases at 5.
        dbs["master"] = new DbEntry { Name = "master", Path = System.IO.Path.Combine(DataDir, "master.mdf"), Id = 1, Created = DateTime.Now };
        if (File.Exists(RegistryFile))
            foreach (var line in File.ReadAllLines(RegistryFile))
            {
                var p = line.Split('\t');
                if (p.Length < 3 || !int.TryParse(p[0], out int id)) continue;
                dbs[p[1]] = new DbEntry { Id = id, Name = p[1], Path = p[2], Created = p.Length > 3 && DateTime.TryParse(p[3], CultureInfo.InvariantCulture, DateTimeStyles.None, out var c) ? c : DateTime.Now };
            }
    }

    void Save()
    {
        var sb = new StringBuilder();
        foreach (var d in dbs.Values.Where(d => d.Id != 1).OrderBy(d => d.Id))
            sb.Append(d.Id).Append('\t').Append(d.Name).Append('\t').Append(d.Path).Append('\t').Append(d.Created.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)).Append('\n');
        string tmp = RegistryFile + ".tmp";
        File.WriteAllText(tmp, sb.ToString());
        File.Move(tmp, RegistryFile, true);
    }

    public DbEntry Find(string name) { lock (lk) return name != null && dbs.TryGetValue(name, out var d) ? d : null; }
    public DbEntry FindId(long id) { lock (lk) return dbs.Values.FirstOrDefault(d => d.Id == id); }
    public List<DbEntry> All() { lock (lk) return dbs.Values.OrderBy(d => d.Id).ToList(); }

    /// <summary>Turns a Windows-style path from the program into a path on this machine.</summary>
    public string MapPath(string p)
    {
        p = p.Trim().Replace('\\', '/');
        if (p.Length >= 2 && char.IsLetter(p[0]) && p[1] == ':') p = p.Substring(2);
        while (p.Contains("//")) p = p.Replace("//", "/");
        if (!p.StartsWith("/")) p = System.IO.Path.Combine(DataDir, p);
        return ResolveCase(System.IO.Path.GetFullPath(p));
    }

    /// <summary>Windows paths ignore case: find the existing file or folder whatever its case.</summary>
    public static string ResolveCase(string path)
    {
        if (File.Exists(path) || Directory.Exists(path)) return path;
        string cur = "/";
        foreach (var part in path.Split('/', StringSplitOptions.RemoveEmptyEntries))
        {
            string cand = System.IO.Path.Combine(cur, part);
            if (!File.Exists(cand) && !Directory.Exists(cand) && Directory.Exists(cur))
            {
                try
                {
                    var m = Directory.EnumerateFileSystemEntries(cur).FirstOrDefault(e => string.Equals(System.IO.Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase));
                    if (m != null) cand = m;
                }
                catch (Exception) { }
            }
            cur = cand;
        }
        return cur;
    }

    public DbEntry Register(string name, string path)
    {
        lock (lk)
        {
            if (dbs.ContainsKey(name)) throw new SqlErr(1801, $"Database '{name}' already exists. Choose a different database name.");
            int id = Math.Max(4, dbs.Values.Max(d => d.Id)) + 1;
            var e = new DbEntry { Name = name, Path = path, Id = id, Created = DateTime.Now };
            dbs[name] = e;
            Save();
            return e;
        }
    }

    public void Unregister(string name)
    {
        lock (lk) { dbs.Remove(name); Save(); }
    }

    public Session NewSession()
    {
        lock (lk) { var s = new Session(this) { Spid = nextSpid++ }; sessions.Add(s); return s; }
    }
    public void EndSession(Session s) { lock (lk) sessions.Remove(s); }
    /// <summary>The sessions in use: not those whose client has closed its connection but whose thread has not noticed yet.</summary>
    public List<Session> Sessions() { lock (lk) return sessions.Where(x => !x.Closed()).ToList(); }

    /// <summary>Opens a SQLite connection with everything the translated T-SQL needs.</summary>
    public SqliteConnection Open(string path, Session s)
    {
        var csb = new SqliteConnectionStringBuilder { DataSource = path, Mode = SqliteOpenMode.ReadWriteCreate, Pooling = false };
        var c = new SqliteConnection(csb.ToString());
        c.Open();
        Funcs.Register(c, this, s);
        using (var cmd = c.CreateCommand())
        {
            cmd.CommandText = "PRAGMA busy_timeout=30000; PRAGMA synchronous=NORMAL; PRAGMA journal_mode=DELETE;";
            cmd.ExecuteNonQuery();
            cmd.CommandText = "CREATE TABLE IF NOT EXISTS __ident(tbl TEXT PRIMARY KEY COLLATE NOCASE, col TEXT, seed INTEGER, incr INTEGER, cur INTEGER, fresh INTEGER);" +
                              "CREATE TABLE IF NOT EXISTS __procs(name TEXT PRIMARY KEY COLLATE NOCASE, params TEXT, body TEXT, created TEXT);" +
                              "CREATE TABLE IF NOT EXISTS __viewtypes(vw TEXT COLLATE NOCASE, col TEXT COLLATE NOCASE, type TEXT, pos INTEGER);";
            try { cmd.ExecuteNonQuery(); } catch (SqliteException ex) { Log.Write("init tables of " + path + ": " + ex.Message); }
        }
        return c;
    }
}

class Session
{
    public readonly Server Srv;
    public int Spid;
    public string Db = "master";
    public SqliteConnection Conn;
    public string Host = "", App = "", Login = "sa";
    public DateTime LoginTime = DateTime.Now, LastBatch = DateTime.Now;
    public object LastIdentity;      // SCOPE_IDENTITY() / @@IDENTITY
    public long LastRowCount;        // @@ROWCOUNT
    public bool NoCount, FmtOnly, DayFirst;
    public string Cmd = "AWAITING COMMAND";
    public Func<bool> Closed = () => false;   // true once the client has closed the connection
    public readonly HashSet<string> Attached = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
    public Meta Meta;

    public Session(Server srv) { Srv = srv; }

    public void Use(string name)
    {
        var e = Srv.Find(name);
        if (e == null || (e.Id != 1 && !File.Exists(e.Path)))
            throw new SqlErr(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");
        var c = Srv.Open(e.Path, this);
        Close();
        Conn = c;
        Db = e.Name;
        Meta = new Meta(this);
    }

    public void Close()
    {
        if (Conn != null) { try { Conn.Close(); Conn.Dispose(); } catch { } Conn = null; }
        Attached.Clear();
    }
}

/// <summary>Date and time parsing in the forms SQL Server accepts, and the stored text form.</summary>
static class TDate
{
    static readonly Regex Iso = new Regex(@"^(\d{4})-(\d{1,2})-(\d{1,2})(?:[ T](.*))?$", RegexOptions.Compiled);
    static readonly Regex Compact = new Regex(@"^(\d{4})(\d{2})(\d{2})(?:[ T](.*))?$", RegexOptions.Compiled);
    static readonly Regex Slash = new Regex(@"^(\d{1,4})[/.-](\d{1,2})[/.-](\d{1,4})(?: (.*))?$", RegexOptions.Compiled);
    static readonly Regex Time = new Regex(@"^(\d{1,2}):(\d{1,2})(?::(\d{1,2})(?:[.:](\d{1,7}))?)?\s*([AaPp][Mm])?$", RegexOptions.Compiled);
    public static readonly Regex CanonRx = new Regex(@"^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}(\.\d{1,3})?$", RegexOptions.Compiled);
    [ThreadStatic] public static bool DayFirst; // SET DATEFORMAT dmy (each connection has its own thread)

    public static string Canon(DateTime d)
    {
        return d.Millisecond == 0 ? d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                                  : d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);
    }

    public static bool TryParse(object v, out DateTime d)
    {
        d = default;
        switch (v)
        {
            case null: return false;
            case DBNull _: return false;
            case DateTime dt: d = dt; return true;
            case long l:
                // An integer from 17530101 to 99991231 is read here as yyyymmdd text and becomes
                // that calendar date. SQL Server instead casts an int to datetime as a count of
                // days from 1900-01-01, and such a number overflows.
                if (l >= 17530101 && l <= 99991231) return TryParse(l.ToString(CultureInfo.InvariantCulture), out d);
                if (l > -53690 && l < 2958464) { d = new DateTime(1900, 1, 1).AddDays(l); return true; }
                return false;
            case double x:
                if (x > -53690 && x < 2958464) { d = new DateTime(1900, 1, 1).AddDays(x); return true; }
                return false;
            case string s: return TryParseString(s, out d);
        }
        return false;
    }

    static bool TryParseString(string s, out DateTime d)
    {
        d = default;
        s = s.Trim();
        if (s.Length == 0) { d = new DateTime(1900, 1, 1); return true; }
        try
        {
            Match m;
            int y, mo, da;
            string rest;
            if ((m = Iso.Match(s)).Success) { y = int.Parse(m.Groups[1].Value); mo = int.Parse(m.Groups[2].Value); da = int.Parse(m.Groups[3].Value); rest = m.Groups[4].Value; }
            else if ((m = Compact.Match(s)).Success) { y = int.Parse(m.Groups[1].Value); mo = int.Parse(m.Groups[2].Value); da = int.Parse(m.Groups[3].Value); rest = m.Groups[4].Value; }
            else if ((m = Slash.Match(s)).Success)
            {
                int a = int.Parse(m.Groups[1].Value), b = int.Parse(m.Groups[2].Value), c = int.Parse(m.Groups[3].Value);
                rest = m.Groups[4].Value;
                if (m.Groups[1].Value.Length == 4) { y = a; mo = b; da = c; }
                else { y = c < 100 ? (c < 50 ? 2000 + c : 1900 + c) : c; if (DayFirst) { da = a; mo = b; } else { mo = a; da = b; } }
            }
            else if ((m = Time.Match(s)).Success) { y = 1900; mo = 1; da = 1; rest = s; }
            else
            {
                return DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out d);
            }
            if (y < 1 || mo < 1 || mo > 12 || da < 1 || da > DateTime.DaysInMonth(y, mo)) return false;
            d = new DateTime(y, mo, da);
            rest = rest?.Trim() ?? "";
            if (rest.EndsWith("Z")) rest = rest.Substring(0, rest.Length - 1);
            if (rest.Length > 0)
            {
                var t = Time.Match(rest);
                if (!t.Success) return false;
                int hh = int.Parse(t.Groups[1].Value), mi = int.Parse(t.Groups[2].Value);
                int ss = t.Groups[3].Success ? int.Parse(t.Groups[3].Value) : 0;
                double frac = t.Groups[4].Success ? double.Parse("0." + t.Groups[4].Value, CultureInfo.InvariantCulture) : 0;
                if (t.Groups[5].Success)
                {
                    bool pm = char.ToUpperInvariant(t.Groups[5].Value[0]) == 'P';
                    if (hh == 12) hh = 0;
                    if (pm) hh += 12;
                }
                if (hh > 23 || mi > 59 || ss > 59) return false;
                d = d.AddHours(hh).AddMinutes(mi).AddSeconds(ss).AddMilliseconds(Math.Round(frac * 1000));
            }
            return true;
        }
        catch { return false; }
    }

    public static DateTime Parse(object v)
    {
        if (TryParse(v, out var d)) return d;
        throw new SqlErr(241, "Conversion failed when converting date and/or time from character string.");
    }

    /// <summary>Comparison used by the TSQLDATE collation of date columns.</summary>
    public static int Compare(string a, string b)
    {
        if (CanonRx.IsMatch(a) && CanonRx.IsMatch(b)) return string.CompareOrdinal(a, b);
        bool ha = TryParseString(a, out var da), hb = TryParseString(b, out var db);
        if (ha && hb) return da.CompareTo(db);
        if (ha != hb) return ha ? -1 : 1;
        return string.CompareOrdinal(a, b);
    }
}

/// <summary>The collations and functions that the translated SQL calls.</summary>
static class Funcs
{
    public static int TextCompare(string a, string b)
    {
        int la = a.Length, lb = b.Length;
        while (la > 0 && a[la - 1] == ' ') la--;
        while (lb > 0 && b[lb - 1] == ' ') lb--;
        int n = Math.Min(la, lb);
        for (int i = 0; i < n; i++)
        {
            char x = a[i], y = b[i];
            if (x == y) continue;
            x = char.ToUpperInvariant(x); y = char.ToUpperInvariant(y);
            if (x != y)
            {
                char fx = Fold(x), fy = Fold(y);
                if (fx != fy) return fx < fy ? -1 : 1;
                return x < y ? -1 : 1;
            }
        }
        return la.CompareTo(lb);
    }

    // Sorts accented capitals next to their base letter, as SQL Server's Latin collations do.
    static char Fold(char c)
    {
        if (c < 0xC0) return c;
        string s = c.ToString().Normalize(NormalizationForm.FormD);
        return s.Length > 0 && s[0] < 0x80 ? s[0] : c;
    }

    static bool IsNull(object o) => o == null || o is DBNull;
    static string Str(object o)
    {
        switch (o)
        {
            case null: return null;
            case DBNull _: return null;
            case string s: return s;
            case double d: return FormatDouble(d);
            case long l: return l.ToString(CultureInfo.InvariantCulture);
            case byte[] b: return Encoding.UTF8.GetString(b);
            default: return Convert.ToString(o, CultureInfo.InvariantCulture);
        }
    }
    public static string FormatDouble(double d)
    {
        if (d == Math.Floor(d) && Math.Abs(d) < 1e15) return ((long)d).ToString(CultureInfo.InvariantCulture);
        return d.ToString("0.###############", CultureInfo.InvariantCulture);
    }
    public static double? Num(object o)
    {
        switch (o)
        {
            case null: return null;
            case DBNull _: return null;
            case long l: return l;
            case double d: return d;
            case string s:
                s = s.Trim();
                if (s.Length == 0) return 0;
                if (double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out var x)) return x;
                throw new SqlErr(8114, $"Error converting data type varchar to numeric. The value '{s}' is not a number.");
        }
        return Convert.ToDouble(o, CultureInfo.InvariantCulture);
    }
    static long? Int(object o)
    {
        switch (o)
        {
            case null: return null;
            case DBNull _: return null;
            case long l: return l;
            case double d: return (long)Math.Truncate(d);
            case string s:
                s = s.Trim();
                if (s.Length == 0) return 0;
                if (long.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out var x)) return x;
                // A string with a fractional part, such as '2.7', is truncated to 2 here. SQL
                // Server instead raises error 245 when such a varchar is cast to int.
                if (double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out var y)) return (long)Math.Truncate(y);
                throw new SqlErr(245, $"Conversion failed when converting the varchar value '{s}' to data type int.");
        }
        return Convert.ToInt64(o, CultureInfo.InvariantCulture);
    }
    static object DateOrNull(object o)
    {
        if (IsNull(o)) return null;
        return TDate.Canon(TDate.Parse(o));
    }

    /// <summary>Casts a SQLite value to a T-SQL type; the result is again a SQLite value.</summary>
    public static object Cast(object v, TType t)
    {
        if (IsNull(v)) return null;
        switch (t.K)
        {
            case TK.Date:
                {
                    var d = TDate.Parse(v);
                    if (t.DateOnly) d = d.Date;
                    return TDate.Canon(d);
                }
            case TK.Int: case TK.BigInt: case TK.SmallInt: case TK.TinyInt: return Int(v);
            case TK.Bit:
                {
                    if (v is string s)
                    {
                        s = s.Trim();
                        if (s.Equals("true", StringComparison.OrdinalIgnoreCase)) return 1L;
                        if (s.Equals("false", StringComparison.OrdinalIgnoreCase)) return 0L;
                    }
                    return Num(v) != 0 ? 1L : 0L;
                }
            case TK.Dec:
                {
                    double d = Num(v).Value;
                    // Decimal values stay doubles here, rounded to at most 15 places, so digits
                    // beyond double precision are lost. SQL Server's decimal is exact up to 38
                    // digits.
                    return Math.Round(d, Math.Min(15, t.S), MidpointRounding.AwayFromZero);
                }
            case TK.Float: case TK.Real: return Num(v);
            case TK.Str:
                {
                    string s = Str(v);
                    if (t.Len > 0 && s.Length > t.Len) s = s.Substring(0, t.Len);
                    return s;
                }
        }
        return v;
    }

    static readonly Dictionary<int, string> DateStyles = new Dictionary<int, string>
    {
        [1] = "MM/dd/yy", [101] = "MM/dd/yyyy", [2] = "yy.MM.dd", [102] = "yyyy.MM.dd", [3] = "dd/MM/yy", [103] = "dd/MM/yyyy",
        [4] = "dd.MM.yy", [104] = "dd.MM.yyyy", [5] = "dd-MM-yy", [105] = "dd-MM-yyyy", [10] = "MM-dd-yy", [110] = "MM-dd-yyyy",
        [11] = "yy/MM/dd", [111] = "yyyy/MM/dd", [12] = "yyMMdd", [112] = "yyyyMMdd", [8] = "HH:mm:ss", [108] = "HH:mm:ss",
        [20] = "yyyy-MM-dd HH:mm:ss", [120] = "yyyy-MM-dd HH:mm:ss", [21] = "yyyy-MM-dd HH:mm:ss.fff", [121] = "yyyy-MM-dd HH:mm:ss.fff",
        [23] = "yyyy-MM-dd", [126] = "yyyy-MM-ddTHH:mm:ss.fff", [127] = "yyyy-MM-ddTHH:mm:ss.fff",
    };

    public static object Convert3(string type, object v, object style)
    {
        var t = TType.Parse(type) ?? throw new SqlErr(243, $"Type {type} is not a defined system type.");
        if (IsNull(v)) return null;
        int st = IsNull(style) ? -1 : (int)Int(style).Value;
        if (t.K == TK.Str && st >= 0 && v is string s0 && TDate.CanonRx.IsMatch(s0) && DateStyles.TryGetValue(st, out var f))
            return Cast(TDate.Parse(s0).ToString(f, CultureInfo.InvariantCulture), t);
        if (t.K == TK.Date && st >= 0 && v is string s1 && DateStyles.TryGetValue(st, out var f2))
        {
            string[] fmts = { f2, f2 + " HH:mm:ss", f2 + " HH:mm", f2 + " HH:mm:ss.fff" };
            if (DateTime.TryParseExact(s1.Trim(), fmts, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d))
                return TDate.Canon(t.DateOnly ? d.Date : d);
        }
        // A date converted to text with no style, or with a style missing from DateStyles, keeps
        // the stored yyyy-MM-dd HH:mm:ss form here. SQL Server's default style 0 instead gives the
        // 'mon dd yyyy hh:miAM' form.
        return Cast(v, t);
    }

    static int DatePart(string part, DateTime d)
    {
        switch (part.ToLowerInvariant())
        {
            case "year": case "yy": case "yyyy": return d.Year;
            case "quarter": case "qq": case "q": return (d.Month - 1) / 3 + 1;
            case "month": case "mm": case "m": return d.Month;
            case "dayofyear": case "dy": case "y": return d.DayOfYear;
            case "day": case "dd": case "d": return d.Day;
            case "week": case "wk": case "ww":
                {
                    int jan1 = (int)new DateTime(d.Year, 1, 1).DayOfWeek;
                    return (d.DayOfYear + jan1 - 1) / 7 + 1;
                }
            case "weekday": case "dw": return (int)d.DayOfWeek + 1;
            case "hour": case "hh": return d.Hour;
            case "minute": case "mi": case "n": return d.Minute;
            case "second": case "ss": case "s": return d.Second;
            case "millisecond": case "ms": return d.Millisecond;
        }
        throw new SqlErr(155, $"'{part}' is not a recognized datepart option.");
    }

    static long DateDiff(string part, DateTime a, DateTime b)
    {
        switch (part.ToLowerInvariant())
        {
            case "year": case "yy": case "yyyy": return b.Year - a.Year;
            case "quarter": case "qq": case "q": return (b.Year * 4 + (b.Month - 1) / 3) - (a.Year * 4 + (a.Month - 1) / 3);
            case "month": case "mm": case "m": return (b.Year * 12 + b.Month) - (a.Year * 12 + a.Month);
            case "dayofyear": case "dy": case "y": case "day": case "dd": case "d": return (long)(b.Date - a.Date).TotalDays;
            case "week": case "wk": case "ww":
                return (long)((b.Date.AddDays(-(int)b.DayOfWeek) - a.Date.AddDays(-(int)a.DayOfWeek)).TotalDays / 7);
            case "hour": case "hh": return (long)(Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour)) / TimeSpan.TicksPerHour;
            case "minute": case "mi": case "n": return (long)(Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute)) / TimeSpan.TicksPerMinute;
            case "second": case "ss": case "s": return (long)(Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond)) / TimeSpan.TicksPerSecond;
            case "millisecond": case "ms": return (long)(b - a).TotalMilliseconds;
        }
        throw new SqlErr(155, $"'{part}' is not a recognized datediff option.");
    }
    static long Trunc(DateTime d, long unit) => d.Ticks - d.Ticks % unit;

    static DateTime DateAdd(string part, long n, DateTime d)
    {
        switch (part.ToLowerInvariant())
        {
            case "year": case "yy": case "yyyy": return d.AddYears((int)n);
            case "quarter": case "qq": case "q": return d.AddMonths((int)n * 3);
            case "month": case "mm": case "m": return d.AddMonths((int)n);
            case "dayofyear": case "dy": case "y": case "day": case "dd": case "d": case "weekday": case "dw": return d.AddDays(n);
            case "week": case "wk": case "ww": return d.AddDays(7 * n);
            case "hour": case "hh": return d.AddHours(n);
            case "minute": case "mi": case "n": return d.AddMinutes(n);
            case "second": case "ss": case "s": return d.AddSeconds(n);
            case "millisecond": case "ms": return d.AddMilliseconds(n);
        }
        throw new SqlErr(155, $"'{part}' is not a recognized dateadd option.");
    }

    /// <summary>T-SQL LIKE: % _ [set] [^set], case-insensitive.</summary>
    static readonly Dictionary<string, Regex> LikeCache = new Dictionary<string, Regex>();
    public static bool Like(string pattern, string value, string escape)
    {
        if (pattern == null || value == null) return false;
        string key = pattern + "\u0001" + escape;
        Regex rx;
        lock (LikeCache)
        {
            if (!LikeCache.TryGetValue(key, out rx))
            {
                var sb = new StringBuilder("^");
                for (int i = 0; i < pattern.Length; i++)
                {
                    char c = pattern[i];
                    if (escape != null && escape.Length > 0 && c == escape[0] && i + 1 < pattern.Length) { sb.Append(Regex.Escape(pattern[++i].ToString())); continue; }
                    if (c == '%') sb.Append(".*");
                    else if (c == '_') sb.Append('.');
                    else if (c == '[')
                    {
                        int j = pattern.IndexOf(']', i + 1);
                        if (j < 0) { sb.Append("\\["); continue; }
                        string set = pattern.Substring(i + 1, j - i - 1);
                        bool neg = set.StartsWith("^");
                        if (neg) set = set.Substring(1);
                        sb.Append('[').Append(neg ? "^" : "").Append(set.Replace("\\", "\\\\").Replace("[", "\\[")).Append(']');
                        i = j;
                    }
                    else sb.Append(Regex.Escape(c.ToString()));
                }
                sb.Append('$');
                rx = new Regex(sb.ToString(), RegexOptions.IgnoreCase | RegexOptions.Singleline | RegexOptions.CultureInvariant);
                if (LikeCache.Count > 2000) LikeCache.Clear();
                LikeCache[key] = rx;
            }
        }
        // SQL Server ignores trailing blanks of the value when the pattern does not end in a blank.
        if (!pattern.EndsWith(" ")) value = value.TrimEnd(' ');
        return rx.IsMatch(value);
    }

    public static void Register(SqliteConnection c, Server srv, Session s)
    {
        c.CreateCollation("TSQLTEXT", TextCompare);
        c.CreateCollation("TSQLDATE", TDate.Compare);
        c.CreateFunction("like", (string p, string v) => Like(p, v, null), true);
        c.CreateFunction("like", (string p, string v, string e) => Like(p, v, e), true);
        c.CreateFunction("tsql_len", (object v) => IsNull(v) ? (object)null : (long)Str(v).TrimEnd(' ').Length, true);
        c.CreateFunction("tsql_left", (object v, object n) => IsNull(v) || IsNull(n) ? null : Left(Str(v), (int)Int(n).Value), true);
        c.CreateFunction("tsql_right", (object v, object n) => IsNull(v) || IsNull(n) ? null : Right(Str(v), (int)Int(n).Value), true);
        c.CreateFunction("tsql_substring", (object v, object st, object n) => IsNull(v) || IsNull(st) || IsNull(n) ? null : Substring(Str(v), Int(st).Value, Int(n).Value), true);
        c.CreateFunction("tsql_charindex", (object a, object b) => CharIndex(a, b, null), true);
        c.CreateFunction("tsql_charindex", (object a, object b, object st) => CharIndex(a, b, st), true);
        c.CreateFunction("tsql_upper", (object v) => IsNull(v) ? null : Str(v).ToUpperInvariant(), true);
        c.CreateFunction("tsql_lower", (object v) => IsNull(v) ? null : Str(v).ToLowerInvariant(), true);
        c.CreateFunction("tsql_replace", (object v, object a, object b) => IsNull(v) || IsNull(a) || IsNull(b) ? null : ReplaceCI(Str(v), Str(a), Str(b)), true);
        c.CreateFunction("tsql_getdate", () => TDate.Canon(DateTime.Now));
        c.CreateFunction("tsql_year", (object v) => IsNull(v) ? (object)null : (long)TDate.Parse(v).Year, true);
        c.CreateFunction("tsql_month", (object v) => IsNull(v) ? (object)null : (long)TDate.Parse(v).Month, true);
        c.CreateFunction("tsql_day", (object v) => IsNull(v) ? (object)null : (long)TDate.Parse(v).Day, true);
        c.CreateFunction("tsql_datepart", (string p, object v) => IsNull(v) ? (object)null : (long)DatePart(p, TDate.Parse(v)), true);
        c.CreateFunction("tsql_datediff", (string p, object a, object b) => IsNull(a) || IsNull(b) ? (object)null : DateDiff(p, TDate.Parse(a), TDate.Parse(b)), true);
        c.CreateFunction("tsql_dateadd", (string p, object n, object v) => IsNull(n) || IsNull(v) ? null : TDate.Canon(DateAdd(p, Int(n).Value, TDate.Parse(v))), true);
        c.CreateFunction("tsql_cast", (object v, string type) => Cast(v, TType.Parse(type) ?? throw new SqlErr(243, $"Type {type} is not a defined system type.")), true);
        c.CreateFunction("tsql_convert", (string type, object v, object style) => Convert3(type, v, style), true);
        c.CreateFunction("tsql_floor", (object v) => IsNull(v) ? (object)null : v is long ? v : Math.Floor(Num(v).Value), true);
        c.CreateFunction("tsql_ceiling", (object v) => IsNull(v) ? (object)null : v is long ? v : Math.Ceiling(Num(v).Value), true);
        c.CreateFunction("tsql_round", (object a, object n) => IsNull(a) || IsNull(n) ? (object)null : a is long l && Int(n) >= 0 ? l : RoundT(Num(a).Value, (int)Int(n).Value), true);
        c.CreateFunction("tsql_dbname", (object id) => IsNull(id) ? null : srv.FindId(Int(id).Value)?.Name, true);
        c.CreateFunction("tsql_dbid", (object n) => IsNull(n) ? (object)null : srv.Find(Str(n))?.Id, true);
        // Stored values: dates as 'yyyy-MM-dd HH:mm:ss', numbers as numbers.
        c.CreateFunction("tsql_dt", (object v) => DateOrNull(v), true);
        c.CreateFunction("tsql_date", (object v) => IsNull(v) ? null : TDate.Canon(TDate.Parse(v).Date), true);
        c.CreateFunction("tsql_int", (object v) => Int(v), true);
        c.CreateFunction("tsql_dec", (object v, long s) => IsNull(v) ? (object)null : Math.Round(Num(v).Value, (int)Math.Min(15, s), MidpointRounding.AwayFromZero), true);
        c.CreateFunction("tsql_float", (object v) => Num(v), true);
        c.CreateFunction("tsql_bit", (object v) => Cast(v, new TType(TK.Bit)), true);
    }

    static double RoundT(double v, int n)
    {
        if (n >= 0) return Math.Round(v, Math.Min(15, n), MidpointRounding.AwayFromZero);
        double p = Math.Pow(10, -n);
        return Math.Round(v / p, MidpointRounding.AwayFromZero) * p;
    }

    static string Left(string s, int n) => n < 0 ? throw new SqlErr(536, "Invalid length parameter passed to the left function.") : s.Length <= n ? s : s.Substring(0, n);
    static string Right(string s, int n) => n < 0 ? throw new SqlErr(536, "Invalid length parameter passed to the right function.") : s.Length <= n ? s : s.Substring(s.Length - n);
    static string Substring(string s, long start, long len)
    {
        if (len < 0) throw new SqlErr(537, "Invalid length parameter passed to the LEFT or SUBSTRING function.");
        long end = start + len; // exclusive, 1-based
        long a = Math.Max(1, start), b = Math.Min(s.Length + 1, end);
        return b <= a ? "" : s.Substring((int)a - 1, (int)(b - a));
    }
    static object CharIndex(object needle, object hay, object start)
    {
        if (IsNull(needle) || IsNull(hay)) return null;
        string n = Str(needle), h = Str(hay);
        int st = IsNull(start) ? 0 : Math.Max(0, (int)Int(start).Value - 1);
        if (st > h.Length) return 0L;
        if (n.Length == 0) return 0L;
        return (long)(h.IndexOf(n, st, StringComparison.OrdinalIgnoreCase) + 1);
    }
    static string ReplaceCI(string s, string a, string b)
    {
        if (a.Length == 0) return s;
        var sb = new StringBuilder();
        int i = 0;
        while (true)
        {
            int j = s.IndexOf(a, i, StringComparison.OrdinalIgnoreCase);
            if (j < 0) { sb.Append(s, i, s.Length - i); break; }
            sb.Append(s, i, j - i).Append(b);
            i = j + a.Length;
        }
        return sb.ToString();
    }
}
