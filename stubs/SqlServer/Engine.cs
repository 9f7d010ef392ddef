// A stand-in for SQL Server written for this project: a small TDS server over SQLite, not the real thing.
// This file: runs T-SQL statements for one session against its SQLite database (queries, DML, DDL,
// stored procedures, variables, CREATE/attach/detach DATABASE, DBCC, system tables) and produces
// the results that the TDS layer sends back.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using Microsoft.Data.Sqlite;
using SQLitePCL;

namespace SqlServerStub;

/// <summary>
/// Runs T-SQL for one session by rewriting each statement as SQLite SQL on the session's
/// connection. RunBatch and RunRpc reset the session's variables and result list, split the text
/// into statements and pass each to Exec. Exec handles transaction, variable, database and DBCC
/// statements itself, and sends the normalized tokens of queries, DML and DDL to the matching
/// method. Every statement appends Outcome entries (result set, row count, DONE command code,
/// error, database change or message) to the one shared list the caller gets back. Helper tables
/// __ident, __viewtypes and __procs hold identity counters, view column types and procedure text.
/// Errors listed in StatementLevel let the batch go on; any other error ends it through Abort.
/// </summary>
class ResultSet
{
    public List<string> Names = new List<string>();
    public List<TType> Types = new List<TType>();
    public List<object[]> Rows = new List<object[]>();   // .NET values: string, int, long, short, byte, bool, decimal, double, float, DateTime, byte[]
}

class Outcome
{
    public ResultSet Rs;
    public long Count = -1;        // rows affected (DONE_COUNT) when >= 0
    public ushort Cmd;             // DONE CurCmd
    public SqlErr Err;
    public string NewDb;           // ENVCHANGE database
    public string Info;            // INFO message
}

class Var { public TType Type; public object Value; }

/// <summary>Low-level SQLite access through SQLitePCL, so declared types and counts are visible.</summary>
static class Lite
{
    public static List<object[]> Query(SqliteConnection c, string sql, Func<string, object> bind, out string[] names, out string[] decls, out int changes)
    {
        var db = c.Handle;
        Log.Debug("sqlite: " + sql);
        int rc = raw.sqlite3_prepare_v2(db, sql, out sqlite3_stmt stmt, out string tail);
        if (rc != raw.SQLITE_OK) throw Engine.MapError(raw.sqlite3_errmsg(db).utf8_to_string(), sql);
        try
        {
            int np = raw.sqlite3_bind_parameter_count(stmt);
            for (int i = 1; i <= np; i++)
            {
                string pn = raw.sqlite3_bind_parameter_name(stmt, i).utf8_to_string();
                object v = bind?.Invoke(pn.ToLowerInvariant());
                if (v is Missing || bind == null) throw new SqlErr(137, $"Must declare the scalar variable \"{pn}\".", 15);
                switch (v)
                {
                    case null: raw.sqlite3_bind_null(stmt, i); break;
                    case long l: raw.sqlite3_bind_int64(stmt, i, l); break;
                    case double d: raw.sqlite3_bind_double(stmt, i, d); break;
                    case byte[] b: raw.sqlite3_bind_blob(stmt, i, b); break;
                    default: raw.sqlite3_bind_text(stmt, i, Convert.ToString(v, CultureInfo.InvariantCulture)); break;
                }
            }
            int nc = raw.sqlite3_column_count(stmt);
            names = new string[nc]; decls = new string[nc];
            for (int i = 0; i < nc; i++)
            {
                names[i] = raw.sqlite3_column_name(stmt, i).utf8_to_string();
                decls[i] = raw.sqlite3_column_decltype(stmt, i).utf8_to_string();
            }
            var rows = new List<object[]>();
            while (true)
            {
                rc = raw.sqlite3_step(stmt);
                if (rc == raw.SQLITE_DONE) break;
                if (rc != raw.SQLITE_ROW) throw Engine.MapError(raw.sqlite3_errmsg(db).utf8_to_string(), sql);
                var row = new object[nc];
                for (int i = 0; i < nc; i++)
                {
                    switch (raw.sqlite3_column_type(stmt, i))
                    {
                        case raw.SQLITE_INTEGER: row[i] = raw.sqlite3_column_int64(stmt, i); break;
                        case raw.SQLITE_FLOAT: row[i] = raw.sqlite3_column_double(stmt, i); break;
                        case raw.SQLITE_TEXT: row[i] = raw.sqlite3_column_text(stmt, i).utf8_to_string(); break;
                        case raw.SQLITE_BLOB: row[i] = raw.sqlite3_column_blob(stmt, i).ToArray(); break;
                        default: row[i] = null; break;
                    }
                }
                rows.Add(row);
            }
            changes = raw.sqlite3_changes(db);
            return rows;
        }
        finally { raw.sqlite3_finalize(stmt); }
    }

    public static List<object[]> Query(SqliteConnection c, string sql, params object[] args)
    {
        var rows = Query(c, sql, n => { int k = int.Parse(n.Substring(2)); return args[k]; }, out _, out _, out _);
        return rows;
    }
    public static int Exec(SqliteConnection c, string sql, params object[] args)
    {
        Query(c, sql, n => { int k = int.Parse(n.Substring(2)); return args[k]; }, out _, out _, out int ch);
        return ch;
    }
}

/// <summary>Marks a variable that is not declared.</summary>
sealed class Missing { public static readonly Missing Value = new Missing(); }

/// <summary>Schema cache of one session.</summary>
class Meta
{
    readonly Session s;
    readonly Dictionary<string, ColSet> cache = new Dictionary<string, ColSet>(StringComparer.OrdinalIgnoreCase);
    long version = -1;
    public Meta(Session s) { this.s = s; }

    public void Check()
    {
        long v = (long)Lite.Query(s.Conn, "PRAGMA schema_version")[0][0];
        if (v != version) { cache.Clear(); version = v; }
    }
    public void Invalidate() { cache.Clear(); version = -1; }

    public ColSet Table(string name)
    {
        if (cache.TryGetValue(name, out var cs)) return cs;
        string schema = "main", tbl = name;
        int dot = name.IndexOf('.');
        if (dot > 0) { schema = name.Substring(0, dot); tbl = name.Substring(dot + 1); }
        string type = null, real = null;
        foreach (var sc in dot > 0 ? new[] { schema } : new[] { "main", "temp" })
        {
            var r = Lite.Query(s.Conn, $"SELECT type, name FROM {Tx.Q(sc)}.sqlite_master WHERE name = @p0 COLLATE NOCASE AND type IN ('table','view')", tbl);
            if (r.Count > 0) { type = (string)r[0][0]; real = (string)r[0][1]; schema = sc; break; }
        }
        if (real == null) { cache[name] = null; return null; }
        cs = new ColSet { Name = dot > 0 ? name : real };
        if (type == "view" && schema == "main")
        {
            foreach (var r in Lite.Query(s.Conn, "SELECT col, type FROM __viewtypes WHERE vw = @p0 ORDER BY pos", real))
                cs.Cols.Add(((string)r[0], TType.Parse((string)r[1])));
        }
        if (cs.Cols.Count == 0)
            foreach (var r in Lite.Query(s.Conn, $"SELECT name, type FROM pragma_table_info(@p0, @p1)", real, schema))
                cs.Cols.Add(((string)r[0], TType.Parse((string)r[1])));
        cache[name] = cs;
        return cs;
    }

    public string Identity(string table)
    {
        var r = Lite.Query(s.Conn, "SELECT col FROM __ident WHERE tbl = @p0", table);
        return r.Count > 0 ? (string)r[0][0] : null;
    }
}

class Engine : ISchema
{
    readonly Session s;
    Server Srv => s.Srv;
    Dictionary<string, Var> vars = new Dictionary<string, Var>();
    List<Outcome> outs = new List<Outcome>();
    int procDepth;

    public Engine(Session session) { s = session; }
    public Session Session => s;
    public ColSet Table(string name) => s.Meta.Table(name);
    public string IdentityColumn(string table) => s.Meta.Identity(table);
    public TType VarType(string name) => vars.TryGetValue(name.ToLowerInvariant(), out var v) ? v.Type : null;
    object Bind(string name) => vars.TryGetValue(name, out var v) ? v.Value : Missing.Value;

    static readonly HashSet<int> StatementLevel = new HashSet<int> { 2627, 2601, 515, 547, 8152, 2628, 3701, 2714, 1801, 3702, 3703, 15010, 5120, 5133, 5170, 911 };

    // ------------------------------------------------------------------ entry points

    public List<Outcome> RunBatch(string sql)
    {
        TDate.DayFirst = s.DayFirst;
        outs = new List<Outcome>();
        vars = new Dictionary<string, Var>();
        try
        {
            var stmts = Lexer.Split(Lexer.Lex(sql));
            s.Meta.Check();
            RunStatements(stmts, true);
        }
        catch (Abort) { }
        catch (SqlErr e) { outs.Add(new Outcome { Err = e }); }
        return outs;
    }

    /// <summary>An RPC request: a procedure name (or sp_executesql) with typed parameter values.</summary>
    public List<Outcome> RunRpc(string proc, List<(string Name, TType Type, object Value)> args)
    {
        TDate.DayFirst = s.DayFirst;
        outs = new List<Outcome>();
        vars = new Dictionary<string, Var>();
        try
        {
            s.Meta.Check();
            CallProc(proc, args.Select(a => (a.Name, (object)a.Value, a.Type)).ToList());
        }
        catch (Abort) { }
        catch (SqlErr e) { outs.Add(new Outcome { Err = e }); }
        return outs;
    }

    /// <summary>Runs statements; false when RETURN stopped them.</summary>
    bool RunStatements(List<List<Tok>> stmts, bool batch)
    {
        for (int i = 0; i < stmts.Count; i++)
        {
            try
            {
                if (!Exec(stmts[i], batch && i == 0)) return false;
            }
            catch (Abort) { throw; }
            catch (SqlErr e)
            {
                outs.Add(new Outcome { Err = e });
                if (!StatementLevel.Contains(e.Number)) throw new Abort();
            }
            catch (SqliteException e) { outs.Add(new Outcome { Err = MapError(e.Message, null) }); throw new Abort(); }
        }
        return true;
    }

    /// <summary>Ends a batch after an error that SQL Server treats as batch-aborting (already reported).</summary>
    class Abort : SqlErr { public Abort() : base(0, "") { } }

    // ------------------------------------------------------------------ dispatch

    bool Exec(List<Tok> raw0, bool firstInBatch)
    {
        if (raw0.Count == 0) return true;
        var k0 = raw0[0];
        string u0 = k0.U, u1 = raw0.Count > 1 && raw0[1].T == TT.Id ? raw0[1].U : "";
        s.Cmd = u0;
        switch (u0)
        {
            case "EXEC": case "EXECUTE": ExecProc(raw0, 1); return true;
            // RETURN stops the statements, but any value written after it is dropped; in SQL
            // Server, RETURN n sets the procedure's return status.
            case "RETURN": return false;
            case "PRINT": outs.Add(new Outcome { Info = Eval(raw0.Skip(1).ToList(), new TType(TK.Str))?.ToString() ?? "" }); return true;
            // GRANT, DENY and REVOKE are accepted and do nothing in this stub; SQL Server changes
            // the permissions they name.
            case "GRANT": case "DENY": case "REVOKE": return true;
            case "USE":
                {
                    string db = raw0[1].V;
                    s.Use(db);
                    outs.Add(new Outcome { NewDb = s.Db });
                    return true;
                }
            case "BEGIN":
                // BEGIN TRAN always issues a plain SQLite BEGIN, and any transaction name is
                // ignored. A second BEGIN TRAN inside an open transaction therefore fails in
                // SQLite, while SQL Server allows nesting and raises @@TRANCOUNT.
                if (u1 == "TRAN" || u1 == "TRANSACTION" || raw0.Count == 1) { Lite.Exec(s.Conn, "BEGIN"); s.Cmd = "BEGIN TRANSACTION"; outs.Add(new Outcome { Cmd = 0xD4 }); return true; }
                if (raw0[raw0.Count - 1].Is("END")) return RunStatements(Lexer.Split(raw0.Skip(1).Take(raw0.Count - 2).ToList()), false);
                break;
            case "COMMIT": case "ROLLBACK": case "SAVE":
                // SAVE TRANSACTION does nothing here, so a later ROLLBACK always undoes the whole
                // transaction. In SQL Server, SAVE sets a savepoint that ROLLBACK TRANSACTION with
                // that name rolls back to.
                if (u0 == "SAVE") return true;
                if (s.Conn.Handle != null && raw.sqlite3_get_autocommit(s.Conn.Handle) != 0)
                    throw new SqlErr(u0 == "COMMIT" ? 3902 : 3903, $"The {u0} TRANSACTION request has no corresponding BEGIN TRANSACTION.");
                Lite.Exec(s.Conn, u0);
                outs.Add(new Outcome { Cmd = 0xD4 });
                return true;
            case "CREATE":
                if (u1 == "DATABASE") { CreateDatabase(raw0); return true; }
                break;
            case "DROP":
                if (u1 == "DATABASE") { DropDatabase(raw0); return true; }
                break;
            case "DECLARE": Declare(raw0); return true;
            case "SET": Set(raw0); return true;
            case "DBCC": Dbcc(raw0); return true;
        }
        var t = Normalize(raw0);
        u0 = t[0].U;
        u1 = t.Count > 1 && t[1].T == TT.Id ? t[1].U : "";
        switch (u0)
        {
            case "SELECT": case "WITH": case "(": Query(t); return true;
            case "INSERT": Insert(t); return true;
            case "UPDATE": Update(t); return true;
            case "DELETE": Delete(t); return true;
            case "TRUNCATE": Truncate(t); return true;
            case "CREATE": case "ALTER":
                {
                    int k = 1;
                    bool alter = u0 == "ALTER";
                    if (t[k].Is("OR") && t[k + 1].Is("ALTER")) { alter = true; k += 2; }
                    string what = t[k].U;
                    // SQL Server would apply the ALTER DATABASE options; this stub only sends a
                    // DONE with the DDL command code.
                    if (what == "DATABASE") { outs.Add(new Outcome { Cmd = 0xC6 }); return true; }   // ALTER DATABASE ... SET ...: nothing to do
                    // ALTER TABLE is not handled and falls through to error 343 below, while SQL
                    // Server runs it.
                    if (what == "TABLE" && !alter) { CreateTable(t); return true; }
                    if (what == "VIEW") { CreateView(t, k, alter); return true; }
                    if (what == "PROC" || what == "PROCEDURE") { CreateProc(raw0, k, alter); return true; }   // the body is kept as written
                    if (what == "INDEX" || what == "UNIQUE" || what == "CLUSTERED" || what == "NONCLUSTERED") { CreateIndex(t); return true; }
                    throw new SqlErr(343, $"Unknown object type '{t[k].V}' used in a CREATE, DROP, or ALTER statement.", 15);
                }
            case "DROP": Drop(t); return true;
        }
        if (firstInBatch && t[0].T == TT.Id && procDepth == 0) { ExecProc(raw0, 0); return true; }
        throw new SqlErr(102, $"Incorrect syntax near '{raw0[0].V}'.", 15);
    }

    // ------------------------------------------------------------------ normalisation

    static readonly HashSet<string> TableHints = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "NOLOCK", "READUNCOMMITTED", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "TABLOCK", "TABLOCKX", "PAGLOCK", "READPAST", "XLOCK", "NOWAIT", "READCOMMITTED", "REPEATABLEREAD", "SERIALIZABLE" };
    readonly HashSet<string> needVirtual = new HashSet<string>();

    static readonly Dictionary<string, string> Virtuals = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
    {
        ["sysprocesses"] = "temp.__sysprocesses",
        ["sysdatabases"] = "temp.__sysdatabases",
        ["databases"] = "temp.__sysdatabases",
    };

    Tok VirtualTok(string key)
    {
        string text = Virtuals[key];
        needVirtual.Add(text.Contains("__sysprocesses") ? "p" : "d");
        return new Tok(TT.Raw, text);
    }

    /// <summary>Removes dbo., resolves db.dbo.t names and system tables, drops table hints.</summary>
    List<Tok> Normalize(List<Tok> r)
    {
        var o = new List<Tok>();
        Tok At(int i) => i >= 0 && i < r.Count ? r[i] : null;
        for (int i = 0; i < r.Count; i++)
        {
            var t = r[i];
            if (t.IsName && At(i + 1)?.T == TT.Dot)
            {
                int last = -1;
                if (At(i + 2) != null && IsDbo(At(i + 2)) && At(i + 3)?.T == TT.Dot && At(i + 4) != null && At(i + 4).IsName) last = i + 4;
                else if (At(i + 2)?.T == TT.Dot && At(i + 3) != null && At(i + 3).IsName) last = i + 3;
                if (last > 0 && !(i > 0 && r[i - 1].T == TT.Dot))
                {
                    o.AddRange(DbTable(t.V, r[last].V));
                    i = last;
                    continue;
                }
                if (IsDbo(t) && At(i + 2) != null && At(i + 2).IsName && !(i > 0 && r[i - 1].T == TT.Dot)) { i++; continue; }
                if (t.Is("sys") && At(i + 2) != null && At(i + 2).IsName && Virtuals.ContainsKey(r[i + 2].V)) { o.Add(VirtualTok(r[i + 2].V)); i += 2; continue; }
            }
            if (t.T == TT.Dot && o.Count > 0 && o[o.Count - 1].T == TT.Dot) continue;
            if (t.IsName && (i > 0 && r[i - 1].IsAny("FROM", "JOIN")) && (t.Is("sysprocesses") || t.Is("sysdatabases")) && At(i + 1)?.T != TT.Dot && Table(t.V) == null)
            { o.Add(VirtualTok(t.V)); continue; }
            if (t.Is("WITH") && At(i + 1)?.T == TT.LP && At(i + 2) != null && TableHints.Contains(At(i + 2).V))
            {
                int d = 0, j = i + 1;
                for (; j < r.Count; j++) { if (r[j].T == TT.LP) d++; else if (r[j].T == TT.RP && --d == 0) break; }
                i = j; continue;
            }
            if (t.T == TT.LP && At(i + 1) != null && TableHints.Contains(At(i + 1).V) && At(i + 2)?.T == TT.RP) { i += 2; continue; }
            o.Add(t);
        }
        return o;
    }

    static bool IsDbo(Tok t) => t.IsName && string.Equals(t.V, "dbo", StringComparison.OrdinalIgnoreCase);

    IEnumerable<Tok> DbTable(string dbName, string table)
    {
        if (string.Equals(dbName, s.Db, StringComparison.OrdinalIgnoreCase) && !Virtuals.ContainsKey(table))
            return new[] { new Tok(TT.QId, table) };
        if (Virtuals.ContainsKey(table) && (dbName.Equals("master", StringComparison.OrdinalIgnoreCase) || Table(table) == null))
            return new[] { VirtualTok(table) };
        var e = Srv.Find(dbName);
        if (e == null) throw new SqlErr(208, $"Invalid object name '{dbName}.dbo.{table}'.");
        if (!s.Attached.Contains(e.Name))
        {
            Lite.Exec(s.Conn, $"ATTACH DATABASE @p0 AS {Tx.Q(e.Name)}", e.Path);
            s.Attached.Add(e.Name);
        }
        return new[] { new Tok(TT.QId, e.Name), new Tok(TT.Dot, "."), new Tok(TT.QId, table) };
    }

    void RefreshVirtuals()
    {
        if (needVirtual.Count == 0) return;
        var c = s.Conn;
        foreach (var v in needVirtual.ToList())
        {
            switch (v)
            {
                case "p":
                    Lite.Exec(c, "CREATE TEMP TABLE IF NOT EXISTS __sysprocesses(spid smallint, kpid smallint, blocked smallint, waittype varbinary, waittime bigint, " +
                        "lastwaittype nchar(32) COLLATE TSQLTEXT, dbid smallint, uid smallint, cpu int(4), physical_io bigint, memusage int(4), login_time datetime text COLLATE TSQLDATE, " +
                        "last_batch datetime text COLLATE TSQLDATE, ecid smallint, open_tran smallint, status nchar(30) COLLATE TSQLTEXT, sid varbinary, hostname nchar(128) COLLATE TSQLTEXT, " +
                        "program_name nchar(128) COLLATE TSQLTEXT, hostprocess nchar(10) COLLATE TSQLTEXT, cmd nchar(26) COLLATE TSQLTEXT, nt_domain nchar(128) COLLATE TSQLTEXT, " +
                        "nt_username nchar(128) COLLATE TSQLTEXT, net_address nchar(12) COLLATE TSQLTEXT, net_library nchar(12) COLLATE TSQLTEXT, loginame nchar(128) COLLATE TSQLTEXT)");
                    Lite.Exec(c, "DELETE FROM temp.__sysprocesses");
                    foreach (var x in Srv.Sessions())
                        Lite.Exec(c, "INSERT INTO temp.__sysprocesses VALUES (@p0, 0, 0, X'0000', 0, 'MISCELLANEOUS', @p1, 1, 0, 0, 0, @p2, @p3, 0, 0, @p4, X'01', @p5, @p6, '', @p7, '', '', '000000000000', 'TCP/IP', @p8)",
                            (long)x.Spid, (long)(Srv.Find(x.Db)?.Id ?? 1), TDate.Canon(x.LoginTime), TDate.Canon(x.LastBatch), x == s ? "runnable" : "sleeping", x.Host, x.App, x == s ? "SELECT" : "AWAITING COMMAND", x.Login);
                    break;
                case "d":
                    Lite.Exec(c, "CREATE TEMP TABLE IF NOT EXISTS __sysdatabases(name nvarchar(128) COLLATE TSQLTEXT, dbid smallint, database_id int(4), filename nvarchar(260) COLLATE TSQLTEXT, " +
                        "physical_name nvarchar(260) COLLATE TSQLTEXT, crdate datetime text COLLATE TSQLDATE, create_date datetime text COLLATE TSQLDATE, state_desc nvarchar(60) COLLATE TSQLTEXT, cmptlevel tinyint, compatibility_level tinyint)");
                    Lite.Exec(c, "DELETE FROM temp.__sysdatabases");
                    foreach (var e in Srv.All())
                        Lite.Exec(c, "INSERT INTO temp.__sysdatabases VALUES (@p0, @p1, @p1, @p2, @p2, @p3, @p3, 'ONLINE', 110, 110)", e.Name, (long)e.Id, e.Path, TDate.Canon(e.Created));
                    break;
            }
        }
        needVirtual.Clear();
    }

    // ------------------------------------------------------------------ queries

    void Query(List<Tok> t)
    {
        var tx = new Tx(t, this);
        int sel = tx.MainSelect();
        if (sel < 0 && t[0].Is("WITH"))
        {
            // WITH ... INSERT/UPDATE/DELETE
            string sql0 = tx.Walk(0, t.Count);
            RefreshVirtuals();
            Lite.Query(s.Conn, sql0, Bind, out _, out _, out int ch);
            s.LastRowCount = ch;
            outs.Add(new Outcome { Count = ch, Cmd = 0xC5 });
            return;
        }
        var items = sel >= 0 ? tx.SelectItems(sel, t.Count, out _) : null;
        string sql = tx.Walk(0, t.Count);
        RefreshVirtuals();
        if (items != null && items.Any(x => x.Assign))
        {
            var rows0 = Lite.Query(s.Conn, sql, Bind, out _, out _, out _);
            if (rows0.Count > 0)
            {
                var last = rows0[rows0.Count - 1];
                for (int i = 0; i < items.Count && i < last.Length; i++)
                    if (items[i].Assign) SetVar(items[i].Var, last[i]);
            }
            s.LastRowCount = rows0.Count;
            return;
        }
        var rs = RunSelect(sql, tx, items);
        // Under SET FMTONLY ON the SELECT still runs and only its rows are dropped, and INSERT,
        // UPDATE and DELETE still change data. SQL Server returns metadata only and processes no
        // rows.
        if (s.FmtOnly) rs.Rows.Clear();
        s.LastRowCount = rs.Rows.Count;
        outs.Add(new Outcome { Rs = rs, Count = rs.Rows.Count, Cmd = 0xC1 });
    }

    ResultSet RunSelect(string sql, Tx tx, List<SelItem> items)
    {
        var rows = Lite.Query(s.Conn, sql, Bind, out var names, out var decls, out _);
        int n = names.Length;
        var rs = new ResultSet();
        bool positional = items != null && items.All(x => !x.Star) && items.Count == n;
        for (int i = 0; i < n; i++)
        {
            TType ty = TType.Parse(decls[i]) ?? (items == null ? null : Hint(tx, items, positional, i, names[i]));
            string name = positional ? tx.OutputName(items[i]) : names[i];
            ty = ty == null ? FromValues(rows, i) : FitValues(rows, i, ty);
            rs.Names.Add(name);
            rs.Types.Add(ty);
        }
        foreach (var r in rows)
        {
            var o = new object[n];
            for (int i = 0; i < n; i++) o[i] = ToNet(r[i], rs.Types[i]);
            rs.Rows.Add(o);
        }
        return rs;
    }

    /// <summary>The type of result column i (named name) from the select list, when SQLite has no declared type.</summary>
    static TType Hint(Tx tx, List<SelItem> items, bool positional, int i, string name)
    {
        if (positional) return tx.Infer(items[i].XA, items[i].XE);
        var it = items.FirstOrDefault(x => !x.Star && string.Equals(tx.OutputName(x), name, StringComparison.OrdinalIgnoreCase));
        if (it != null) return tx.Infer(it.XA, it.XE);
        foreach (var src in items.Where(x => x.Star).SelectMany(x => tx.StarSources(x.StarQual))) { var ty = src.Find(name); if (ty != null) return ty; }
        return null;
    }

    static TType FromValues(List<object[]> rows, int i)
    {
        bool s = false, d = false, l = false, b = false, big = false;
        foreach (var r in rows)
            switch (r[i])
            {
                case string _: s = true; break;
                case double _: d = true; break;
                case long x: l = true; if (x > int.MaxValue || x < int.MinValue) big = true; break;
                case byte[] _: b = true; break;
            }
        if (s) return new TType(TK.Str) { Name = "nvarchar" };
        if (b) return new TType(TK.Bin);
        if (d) return new TType(TK.Float) { Name = "float" };
        if (l) return new TType(big ? TK.BigInt : TK.Int);
        return new TType(TK.Str) { Name = "nvarchar" };
    }

    static TType FitValues(List<object[]> rows, int i, TType t)
    {
        if (t.K == TK.Int || t.K == TK.SmallInt || t.K == TK.TinyInt)
        {
            long lo = t.K == TK.Int ? int.MinValue : t.K == TK.SmallInt ? short.MinValue : 0;
            long hi = t.K == TK.Int ? int.MaxValue : t.K == TK.SmallInt ? short.MaxValue : 255;
            foreach (var r in rows)
            {
                double v = r[i] is long x ? x : r[i] is double y ? y : 0;
                if (v < lo || v > hi) return new TType(TK.BigInt) { Name = "bigint" };
            }
        }
        return t;
    }

    public static object ToNet(object v, TType t)
    {
        if (v == null) return null;
        try
        {
            switch (t.K)
            {
                case TK.Str:
                    {
                        string s = v is string x ? x : v is double d ? Funcs.FormatDouble(d) : v is byte[] b ? Encoding.UTF8.GetString(b) : Convert.ToString(v, CultureInfo.InvariantCulture);
                        if (t.Fixed && t.Len > 0 && s.Length < t.Len) s = s.PadRight(t.Len);
                        return s;
                    }
                case TK.Int: return (int)Convert.ToInt64(Funcs.Cast(v, t));
                case TK.BigInt: return Convert.ToInt64(Funcs.Cast(v, t));
                case TK.SmallInt: return (short)Convert.ToInt64(Funcs.Cast(v, t));
                case TK.TinyInt: return (byte)Convert.ToInt64(Funcs.Cast(v, t));
                case TK.Bit: return Convert.ToInt64(Funcs.Cast(v, t)) != 0;
                case TK.Dec:
                    {
                        decimal m;
                        if (v is long l) m = l;
                        else if (v is string s) m = decimal.Parse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture);
                        else m = (decimal)Convert.ToDouble(v, CultureInfo.InvariantCulture);
                        return Math.Round(m, Math.Min(t.S, 28), MidpointRounding.AwayFromZero);
                    }
                case TK.Float: return Funcs.Num(v).Value;
                case TK.Real: return (float)Funcs.Num(v).Value;
                case TK.Date: return TDate.TryParse(v, out var dt) ? dt : (object)null;
                case TK.Bin: return v is byte[] bb ? bb : Encoding.UTF8.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture));
            }
        }
        catch (Exception ex) when (!(ex is SqlErr)) { return null; }
        catch (SqlErr) { return null; }
        return v;
    }

    // ------------------------------------------------------------------ DML

    (string sql, ColSet table, string name, int next) Target(Tx tx, int i)
    {
        var t = tx.T;
        if (i >= t.Count) throw new SqlErr(102, "Incorrect syntax near the end of the statement.", 15);
        string name;
        string sql;
        if (i + 2 < t.Count && t[i + 1].T == TT.Dot && t[i].IsName && t[i + 2].IsName)
        {
            name = t[i].V + "." + t[i + 2].V; sql = Tx.Q(t[i].V) + "." + Tx.Q(t[i + 2].V); i += 3;
        }
        else if (t[i].T == TT.Raw) throw new SqlErr(259, "Ad hoc updates to system catalogs are not allowed.");
        else { name = t[i].V; sql = Tx.Q(t[i].V); i++; }
        var cs = Table(name) ?? throw new SqlErr(208, $"Invalid object name '{name}'.");
        return (sql, cs, name, i);
    }

    void Insert(List<Tok> t)
    {
        var tx = new Tx(t, this);
        int i = 1;
        if (t[i].Is("INTO")) i++;
        var (tsql, table, tname, k) = Target(tx, i);
        i = k;
        List<string> cols = null;
        if (i < t.Count && t[i].T == TT.LP && !(t[i + 1].Is("SELECT")))
        {
            cols = new List<string>();
            for (int j = i + 1; j < tx.Match(i); j++) if (t[j].IsName) cols.Add(t[j].V);
            i = tx.Match(i) + 1;
        }
        string ident = IdentityColumn(table.Name);
        bool explicitCols = cols != null;
        if (cols == null) cols = table.Cols.Select(c => c.Name).Where(c => !string.Equals(c, ident, StringComparison.OrdinalIgnoreCase)).ToList();
        var types = cols.Select(c => table.Has(c) ? table.Find(c) ?? new TType(TK.Str) : throw new SqlErr(207, $"Invalid column name '{c}'.")).ToList();
        var sb = new StringBuilder("INSERT INTO " + tsql + " (" + string.Join(", ", cols.Select(Tx.Q)) + ") ");
        if (i < t.Count && t[i].Is("VALUES"))
        {
            sb.Append("VALUES ");
            i++;
            bool firstRow = true;
            while (i < t.Count && t[i].T == TT.LP)
            {
                var args = tx.Args(i);
                if (args.Count != cols.Count)
                    throw !explicitCols ? new SqlErr(213, "Column name or number of supplied values does not match table definition.")
                        : args.Count > cols.Count
                        ? new SqlErr(110, "There are fewer columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.")
                        : new SqlErr(109, "There are more columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.");
                if (!firstRow) sb.Append(", ");
                sb.Append('(').Append(string.Join(", ", args.Select((a, j) => Tx.StoreAs(tx.Walk(a.Item1, a.Item2), types[j])))).Append(')');
                firstRow = false;
                i = tx.Match(i) + 1;
                if (i < t.Count && t[i].T == TT.Comma) i++;
            }
        }
        else if (i < t.Count && t[i].Is("DEFAULT")) { sb.Clear().Append("INSERT INTO " + tsql + " DEFAULT VALUES"); }
        else sb.Append(tx.Walk(i, t.Count));
        RefreshVirtuals();
        Lite.Query(s.Conn, sb.ToString(), Bind, out _, out _, out int changes);
        if (ident != null && changes > 0)
        {
            var r = Lite.Query(s.Conn, "SELECT cur FROM __ident WHERE tbl = @p0", table.Name);
            if (r.Count > 0 && r[0][0] is long id) s.LastIdentity = id;
        }
        s.LastRowCount = changes;
        outs.Add(new Outcome { Count = changes, Cmd = 0xC3 });
    }

    void Update(List<Tok> t)
    {
        var tx = new Tx(t, this);
        var (tsql, table, tname, i) = Target(tx, 1);
        if (i < t.Count && !t[i].Is("SET")) i++;   // alias
        if (i >= t.Count || !t[i].Is("SET")) throw new SqlErr(102, "Incorrect syntax near 'UPDATE'.", 15);
        i++;
        var sets = new List<string>();
        int st = i;
        for (; ; i++)
        {
            bool end = i >= t.Count || t[i].IsAny("FROM", "WHERE", "OPTION", "OUTPUT");
            if (end || t[i].T == TT.Comma)
            {
                int a = st, eq = -1;
                for (int j = st; j < i; j++) if (t[j].T == TT.Op && (t[j].V == "=" || t[j].V == "+=" || t[j].V == "-=" || t[j].V == "*=" || t[j].V == "/=")) { eq = j; break; }
                if (eq < 0) throw new SqlErr(102, "Incorrect syntax near 'SET'.", 15);
                string col = t[eq - 1].V;
                if (!table.Has(col)) throw new SqlErr(207, $"Invalid column name '{col}'.");
                string expr = tx.Walk(eq + 1, i);
                if (t[eq].V.Length == 2) expr = Tx.Q(col) + " " + t[eq].V[0] + " (" + expr + ")";
                sets.Add(Tx.Q(col) + " = " + Tx.StoreAs(expr, table.Find(col)));
                st = i + 1;
                if (end) break;
            }
            if (i < t.Count && t[i].T == TT.LP) i = tx.Match(i);
        }
        string sql = "UPDATE " + tsql + " SET " + string.Join(", ", sets) + (i < t.Count ? " " + tx.Walk(i, t.Count) : "");
        RefreshVirtuals();
        Lite.Query(s.Conn, sql, Bind, out _, out _, out int changes);
        s.LastRowCount = changes;
        outs.Add(new Outcome { Count = changes, Cmd = 0xC5 });
    }

    void Delete(List<Tok> t)
    {
        var tx = new Tx(t, this);
        int i = 1;
        if (t[i].Is("FROM")) i++;
        var (tsql, table, tname, k) = Target(tx, i);
        if (k < t.Count && t[k].Is("FROM")) throw new SqlErr(50000, "DELETE with a second FROM clause is not supported by this SQL Server stand-in.");
        string sql = "DELETE FROM " + tsql + (k < t.Count ? " " + tx.Walk(k, t.Count) : "");
        RefreshVirtuals();
        Lite.Query(s.Conn, sql, Bind, out _, out _, out int changes);
        s.LastRowCount = changes;
        outs.Add(new Outcome { Count = changes, Cmd = 0xC4 });
    }

    void Truncate(List<Tok> t)
    {
        var tx = new Tx(t, this);
        var (tsql, table, tname, k) = Target(tx, 2);
        Lite.Exec(s.Conn, "DELETE FROM " + tsql);
        Lite.Exec(s.Conn, "UPDATE __ident SET cur = seed, fresh = 1 WHERE tbl = @p0", table.Name);
        outs.Add(new Outcome { Cmd = 0xC4 });
    }

    static object ToSqlite(object v)
    {
        switch (v)
        {
            case null: return null;
            case string s: return s;
            case bool b: return b ? 1L : 0L;
            case DateTime d: return TDate.Canon(d);
            case decimal m: return (double)m;
            case double d: return d;
            case float f: return (double)f;
            case byte[] b: return b;
            case Guid g: return g.ToString().ToUpperInvariant();
            case int _: case long _: case short _: case byte _: return Convert.ToInt64(v);
        }
        return Convert.ToString(v, CultureInfo.InvariantCulture);
    }

    // ------------------------------------------------------------------ DDL

    void CreateTable(List<Tok> t)
    {
        var tx = new Tx(t, this);
        int i = 2;
        string name = t[i].V;
        if (i + 2 < t.Count && t[i + 1].T == TT.Dot) { name = t[i + 2].V; i += 2; }
        bool temp = name.StartsWith("#");
        i++;
        if (i >= t.Count || t[i].T != TT.LP) throw new SqlErr(102, $"Incorrect syntax near '{name}'.", 15);
        if (Table(name) != null) throw new SqlErr(2714, $"There is already an object named '{name}' in the database.");
        var parts = new List<string>();
        (string col, long seed, long incr)? identity = null;
        foreach (var (a, e) in tx.Args(i))
        {
            if (t[a].IsAny("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX")) { parts.Add(Constraint(tx, a, e)); continue; }
            parts.Add(ColumnDef(tx, a, e, out var id));
            if (id != null) identity = id;
        }
        string sql = $"CREATE {(temp ? "TEMP " : "")}TABLE {Tx.Q(name)} ({string.Join(", ", parts)})";
        Lite.Exec(s.Conn, "SAVEPOINT create_table");
        try
        {
            Lite.Exec(s.Conn, sql);
            if (identity != null) MakeIdentity(name, identity.Value.col, identity.Value.seed, identity.Value.incr, temp);
            Lite.Exec(s.Conn, "RELEASE create_table");
        }
        catch { Lite.Exec(s.Conn, "ROLLBACK TO create_table"); Lite.Exec(s.Conn, "RELEASE create_table"); throw; }
        s.Meta.Invalidate();
        outs.Add(new Outcome { Cmd = 0xC6 });
    }

    void MakeIdentity(string table, string col, long seed, long incr, bool temp)
    {
        Lite.Exec(s.Conn, "INSERT OR REPLACE INTO main.__ident VALUES (@p0, @p1, @p2, @p3, @p2, 1)", table, col, seed, incr);
        string tq = Tx.Q(table), cq = Tx.Q(col), tl = Tx.Lit(table);
        Lite.Exec(s.Conn, $"CREATE {(temp ? "TEMP " : "")}TRIGGER {Tx.Q("__ident_" + table)} AFTER INSERT ON {tq} FOR EACH ROW BEGIN " +
            $"UPDATE __ident SET cur = CASE WHEN NEW.{cq} IS NOT NULL THEN (CASE WHEN fresh = 1 OR NEW.{cq} > cur THEN NEW.{cq} ELSE cur END) WHEN fresh = 1 THEN cur ELSE cur + incr END, fresh = 0 WHERE tbl = {tl}; " +
            $"UPDATE {tq} SET {cq} = (SELECT cur FROM __ident WHERE tbl = {tl}) WHERE rowid = NEW.rowid AND NEW.{cq} IS NULL; END");
    }

    string Constraint(Tx tx, int a, int e)
    {
        var t = tx.T;
        var o = new List<string>();
        for (int i = a; i < e; i++)
        {
            if (t[i].IsAny("CLUSTERED", "NONCLUSTERED")) continue;
            if (t[i].Is("WITH") && i + 1 < e && t[i + 1].T == TT.LP) { i = tx.Match(i + 1); continue; }
            if (t[i].Is("ON") && i + 1 < e && (t[i + 1].Is("PRIMARY") || t[i + 1].T == TT.QId)) { i++; continue; }
            if (t[i].T == TT.LP) { o.Add("(" + tx.Walk(i + 1, tx.Match(i)) + ")"); i = tx.Match(i); continue; }
            o.Add(tx.Walk(i, i + 1));
        }
        return string.Join(" ", o);
    }

    string ColumnDef(Tx tx, int a, int e, out (string, long, long)? identity)
    {
        var t = tx.T;
        identity = null;
        string col = t[a].V;
        int i = a + 1;
        if (i < e && t[i].Is("AS"))   // computed column
            return Tx.Q(col) + " AS (" + tx.Walk(i + 1, e) + ")";
        int ts = i;
        if (i < e && t[i].IsName) i++;
        if (i < e && t[i - 1].Is("double") && t[i].Is("precision")) i++;
        if (i < e && t[i].T == TT.LP) i = tx.Match(i) + 1;
        string typeText = tx.Text(ts, i).Replace("(max)", "(2147483647)").Replace("(MAX)", "(2147483647)");
        var ty = TType.Parse(typeText) ?? throw new SqlErr(2715, $"Column, parameter, or variable #1: Cannot find data type {tx.Text(ts, i)}.");
        var cons = new List<string>();
        bool isIdent = false;
        for (; i < e; i++)
        {
            var x = t[i];
            if (x.Is("IDENTITY"))
            {
                long seed = 1, incr = 1;
                if (i + 1 < e && t[i + 1].T == TT.LP)
                {
                    var args = tx.Args(i + 1);
                    if (args.Count == 2) { seed = long.Parse(tx.Text(args[0].Item1, args[0].Item2).Replace(" ", "")); incr = long.Parse(tx.Text(args[1].Item1, args[1].Item2).Replace(" ", "")); }
                    i = tx.Match(i + 1);
                }
                identity = (col, seed, incr); isIdent = true;
                continue;
            }
            if (x.Is("NOT") && i + 1 < e && t[i + 1].Is("NULL")) { i++; if (!isIdent) cons.Add("NOT NULL"); continue; }
            if (x.Is("NOT") && i + 1 < e && t[i + 1].Is("FOR")) { i += 2; continue; } // NOT FOR REPLICATION
            if (x.Is("NULL")) { cons.Add("NULL"); continue; }
            // The column's COLLATE clause is skipped, and every string column gets TSQLTEXT
            // instead; SQL Server compares using the collation the column names.
            if (x.Is("COLLATE")) { i++; continue; }
            if (x.IsAny("CLUSTERED", "NONCLUSTERED", "ROWGUIDCOL", "SPARSE", "FILESTREAM", "ASC", "DESC")) continue;
            if (x.Is("DEFAULT") && i + 1 < e)
            {
                int j = i + 1;
                int end = t[j].T == TT.LP ? tx.Match(j) + 1 : (t[j].T == TT.Id && j + 1 < e && t[j + 1].T == TT.LP) ? tx.Match(j + 1) + 1 : (t[j].IsOp("-") ? j + 2 : j + 1);
                cons.Add("DEFAULT (" + tx.Walk(j, end) + ")");
                i = end - 1;
                continue;
            }
            if (x.Is("CONSTRAINT") && i + 1 < e) { cons.Add("CONSTRAINT " + Tx.Q(t[i + 1].V)); i++; continue; }
            if (x.T == TT.LP) { cons.Add("(" + tx.Walk(i + 1, tx.Match(i)) + ")"); i = tx.Match(i); continue; }
            cons.Add(tx.Walk(i, i + 1));
        }
        if (isIdent) cons.RemoveAll(c => c == "NOT NULL");
        var sb = new StringBuilder(Tx.Q(col) + " " + ty.SqliteDecl());
        if (ty.K == TK.Str) sb.Append(" COLLATE TSQLTEXT");
        if (ty.K == TK.Date) sb.Append(" COLLATE TSQLDATE");
        foreach (var c in cons) sb.Append(' ').Append(c);
        if (ty.K == TK.Str && ty.Len > 0)
            sb.Append($" CONSTRAINT {Tx.Q("__len_" + col)} CHECK (length(rtrim({Tx.Q(col)}, ' ')) <= {ty.Len})");
        return sb.ToString();
    }

    static List<(int, int)> SplitTop(Tx tx, int a, int b)
    {
        var r = new List<(int, int)>();
        int st = a;
        for (int i = a; i <= b; i++)
        {
            if (i == b || tx.T[i].T == TT.Comma) { if (i > st) r.Add((st, i)); st = i + 1; continue; }
            if (tx.T[i].T == TT.LP) i = tx.Match(i);
        }
        return r;
    }

    void CreateView(List<Tok> t, int k, bool alter)
    {
        var tx = new Tx(t, this);
        int i = k + 1;
        string name = t[i].V;
        i++;
        string colList = "";
        if (i < t.Count && t[i].T == TT.LP) { colList = " (" + tx.Walk(i + 1, tx.Match(i)) + ")"; i = tx.Match(i) + 1; }
        while (i < t.Count && !t[i].Is("AS")) i++;
        if (i >= t.Count) throw new SqlErr(156, "Incorrect syntax near the keyword 'VIEW'.", 15);
        int body = i + 1;
        if (!alter && Table(name) != null) throw new SqlErr(2714, $"There is already an object named '{name}' in the database.");
        string sql = $"CREATE VIEW {Tx.Q(name)}{colList} AS {tx.Walk(body, t.Count)}";
        if (alter) { Lite.Exec(s.Conn, $"DROP VIEW IF EXISTS {Tx.Q(name)}"); }
        Lite.Exec(s.Conn, sql);
        // remember the T-SQL type of every view column
        var btx = new Tx(t.Skip(body).ToList(), this);
        int sel = btx.MainSelect();
        var items = sel >= 0 ? btx.SelectItems(sel, btx.T.Count, out _) : new List<SelItem>();
        var info = Lite.Query(s.Conn, "SELECT name, type FROM pragma_table_info(@p0)", name);
        bool positional = items.Count == info.Count && items.All(x => !x.Star);
        Lite.Exec(s.Conn, "DELETE FROM __viewtypes WHERE vw = @p0", name);
        for (int c = 0; c < info.Count; c++)
        {
            string cn = (string)info[c][0];
            TType ty = TType.Parse(info[c][1] as string) ?? Hint(btx, items, positional, c, cn);
            Lite.Exec(s.Conn, "INSERT INTO __viewtypes VALUES (@p0, @p1, @p2, @p3)", name, cn, ty == null ? null : (ty.K == TK.Date || ty.K == TK.Str ? ty.SqliteDecl() : ty.ToString()), (long)c);
        }
        s.Meta.Invalidate();
        outs.Add(new Outcome { Cmd = 0xC6 });
    }

    void CreateIndex(List<Tok> t)
    {
        var tx = new Tx(t, this);
        int i = 1;
        bool unique = false;
        while (t[i].IsAny("UNIQUE", "CLUSTERED", "NONCLUSTERED")) { if (t[i].Is("UNIQUE")) unique = true; i++; }
        i++; // INDEX
        string name = t[i].V;
        i += 2; // name ON
        var (tsql, table, tname, k) = Target(tx, i);
        if (k >= t.Count || t[k].T != TT.LP) throw new SqlErr(102, "Incorrect syntax near 'INDEX'.", 15);
        string cols = tx.Walk(k + 1, tx.Match(k));
        Lite.Exec(s.Conn, $"CREATE {(unique ? "UNIQUE " : "")}INDEX {Tx.Q(name)} ON {tsql} ({cols})");
        outs.Add(new Outcome { Cmd = 0xC6 });
    }

    void Drop(List<Tok> t)
    {
        var tx = new Tx(t, this);
        string what = t[1].U;
        int i = 2;
        bool ifExists = false;
        if (i + 1 < t.Count && t[i].Is("IF") && t[i + 1].Is("EXISTS")) { ifExists = true; i += 2; }
        foreach (var (a, e) in SplitTop(tx, i, t.Count))
        {
            string name = t[e - 1].V;
            switch (what)
            {
                case "TABLE":
                case "VIEW":
                    {
                        var cs = Table(name);
                        bool isView = cs != null && Lite.Query(s.Conn, "SELECT 1 FROM sqlite_master WHERE name = @p0 COLLATE NOCASE AND type = 'view'", name).Count > 0;
                        if (cs == null || isView != (what == "VIEW"))
                        {
                            if (ifExists) continue;
                            throw new SqlErr(3701, $"Cannot drop the {what.ToLowerInvariant()} '{name}', because it does not exist or you do not have permission.");
                        }
                        Lite.Exec(s.Conn, $"DROP {what} {Tx.Q(cs.Name)}");
                        Lite.Exec(s.Conn, what == "TABLE" ? "DELETE FROM __ident WHERE tbl = @p0" : "DELETE FROM __viewtypes WHERE vw = @p0", cs.Name);
                        break;
                    }
                case "PROC":
                case "PROCEDURE":
                    if (Lite.Exec(s.Conn, "DELETE FROM __procs WHERE name = @p0", name) == 0 && !ifExists)
                        throw new SqlErr(3701, $"Cannot drop the procedure '{name}', because it does not exist or you do not have permission.");
                    break;
                case "INDEX":
                    {
                        string iname = e - a >= 3 && t[a + 1].T == TT.Dot ? t[a + 2].V : t[a].V;
                        Lite.Exec(s.Conn, $"DROP INDEX {(ifExists ? "IF EXISTS " : "")}{Tx.Q(iname)}");
                        break;
                    }
                default: throw new SqlErr(343, $"Unknown object type '{t[1].V}' used in a CREATE, DROP, or ALTER statement.", 15);
            }
        }
        s.Meta.Invalidate();
        outs.Add(new Outcome { Cmd = 0xC6 });
    }

    // ------------------------------------------------------------------ procedures

    static string Detok(IEnumerable<Tok> toks)
    {
        var sb = new StringBuilder();
        foreach (var t in toks)
        {
            if (sb.Length > 0) sb.Append(' ');
            switch (t.T)
            {
                case TT.Str: sb.Append("N'").Append(t.V.Replace("'", "''")).Append('\''); break;
                case TT.QId: sb.Append('[').Append(t.V.Replace("]", "]]")).Append(']'); break;
                case TT.Bin: sb.Append("0x").Append(t.V); break;
                default: sb.Append(t.V); break;
            }
        }
        return sb.ToString();
    }

    void CreateProc(List<Tok> t, int k, bool alter)
    {
        int i = k + 1;
        string name = t[i].V;
        if (i + 2 < t.Count && t[i + 1].T == TT.Dot) { name = t[i + 2].V; i += 2; }
        i++;
        if (i + 1 < t.Count && t[i].T == TT.Semi) i += 2;
        int depth = 0, asIdx = -1;
        for (int j = i; j < t.Count; j++)
        {
            if (t[j].T == TT.LP) depth++;
            else if (t[j].T == TT.RP) depth--;
            else if (depth == 0 && t[j].Is("AS")) { asIdx = j; break; }
        }
        if (asIdx < 0) throw new SqlErr(156, "Incorrect syntax near the keyword 'PROCEDURE'.", 15);
        // parameters: @name type [= default] [OUTPUT]
        var ps = new List<string>();
        int a = i;
        if (a < asIdx && t[a].T == TT.LP && t[asIdx - 1].T == TT.RP) { a++; }
        int stop = asIdx;
        for (int j = asIdx - 1; j >= a; j--) if (t[j].Is("WITH")) { stop = j; break; }
        if (stop > a && t[stop - 1].T == TT.RP && t[i].T == TT.LP) stop--;
        var cur = new List<Tok>();
        int d2 = 0;
        for (int j = a; j <= stop; j++)
        {
            if (j == stop || (d2 == 0 && t[j].T == TT.Comma))
            {
                if (cur.Count > 0)
                {
                    string pname = cur[0].V.ToLowerInvariant();
                    int x = 1;
                    if (x < cur.Count && cur[x].Is("AS")) x++;
                    int ts = x;
                    while (x < cur.Count && !cur[x].IsOp("=") && !cur[x].IsAny("OUTPUT", "OUT", "READONLY", "VARYING")) x++;
                    string type = Detok(cur.Skip(ts).Take(x - ts)).Replace(" ( ", "(").Replace(" )", ")").Replace(" , ", ",");
                    string def = "";
                    if (x < cur.Count && cur[x].IsOp("="))
                    {
                        int y = x + 1;
                        while (y < cur.Count && !cur[y].IsAny("OUTPUT", "OUT", "READONLY")) y++;
                        def = Detok(cur.Skip(x + 1).Take(y - x - 1));
                    }
                    ps.Add(pname + "\t" + type + "\t" + def);
                }
                cur = new List<Tok>();
                continue;
            }
            if (t[j].T == TT.LP) d2++;
            if (t[j].T == TT.RP) d2--;
            cur.Add(t[j]);
        }
        var body = t.Skip(asIdx + 1).ToList();
        bool exists = Lite.Query(s.Conn, "SELECT 1 FROM __procs WHERE name = @p0", name).Count > 0;
        if (exists && !alter) throw new SqlErr(2714, $"There is already an object named '{name}' in the database.");
        // The body is stored as text without being parsed, so syntax errors only show up when the
        // procedure runs; SQL Server rejects them at CREATE PROCEDURE.
        Lite.Exec(s.Conn, "INSERT OR REPLACE INTO __procs VALUES (@p0, @p1, @p2, @p3)", name, string.Join("\n", ps), Detok(body), TDate.Canon(DateTime.Now));
        outs.Add(new Outcome { Cmd = 0xC6 });
    }

    /// <summary>EXEC name args (tokens from index k on).</summary>
    void ExecProc(List<Tok> t, int k)
    {
        string ret = null;
        if (k + 1 < t.Count && t[k].T == TT.Var && t[k + 1].IsOp("=")) { ret = t[k].V.ToLowerInvariant(); k += 2; }
        if (k >= t.Count) throw new SqlErr(102, "Incorrect syntax near 'EXEC'.", 15);
        // name: [db.][schema.]proc
        int i = k;
        string name = t[i].V;
        while (i + 1 < t.Count && t[i + 1].T == TT.Dot)
        {
            i++;
            while (i + 1 < t.Count && t[i + 1].T == TT.Dot) i++;
            if (i + 1 < t.Count && t[i + 1].IsName) { i++; name = t[i].V; }
        }
        i++;
        var args = new List<(string, object, TType)>();
        int st = i, depth = 0;
        for (int j = i; j <= t.Count; j++)
        {
            if (j == t.Count || (depth == 0 && t[j].T == TT.Comma))
            {
                if (j > st)
                {
                    // OUTPUT and OUT are stripped, and no parameter value is ever copied back to
                    // the caller's variables, here or for sp_executesql. SQL Server writes OUTPUT
                    // parameters back to the caller when the call ends.
                    var part = t.Skip(st).Take(j - st).Where(x => !x.IsAny("OUTPUT", "OUT")).ToList();
                    string pn = null;
                    if (part.Count > 2 && part[0].T == TT.Var && part[1].IsOp("=")) { pn = part[0].V; part = part.Skip(2).ToList(); }
                    args.Add((pn, ArgValue(part), null));
                }
                st = j + 1;
                continue;
            }
            if (t[j].T == TT.LP) depth++;
            if (t[j].T == TT.RP) depth--;
        }
        CallProc(name, args);
        // The return-status variable is always set to 0; SQL Server gives it the value of the
        // procedure's RETURN.
        if (ret != null && vars.ContainsKey(ret)) SetVar(ret, 0L);
    }

    object ArgValue(List<Tok> p)
    {
        if (p.Count == 1)
        {
            var x = p[0];
            switch (x.T)
            {
                case TT.Str: return x.V;
                case TT.Num: return Funcs.Num(x.V) is double d && d == Math.Floor(d) && !x.V.Contains('.') && Math.Abs(d) < 9e18 ? (object)(long)d : Funcs.Num(x.V);
                case TT.Var: { var v = Bind(x.V.ToLowerInvariant()); if (v is Missing) throw new SqlErr(137, $"Must declare the scalar variable \"{x.V}\".", 15); return v; }
                case TT.Id: return x.Is("NULL") ? null : x.Is("DEFAULT") ? (object)Missing.Value : x.V;
                case TT.QId: return x.V;
            }
        }
        if (p.Count == 2 && p[0].IsOp("-") && p[1].T == TT.Num) { var v = ArgValue(p.Skip(1).ToList()); return v is long l ? -l : -(double)v; }
        return Eval(p, null);
    }

    void CallProc(string name, List<(string Name, object Value, TType Type)> args)
    {
        string n = name.ToLowerInvariant();
        object Arg(int i) => i < args.Count ? args[i].Value : null;
        switch (n)
        {
            case "sp_executesql":
                {
                    string sql = Convert.ToString(Arg(0), CultureInfo.InvariantCulture) ?? "";
                    var scope = new Dictionary<string, Var>();
                    var decl = args.Count > 1 ? Convert.ToString(Arg(1), CultureInfo.InvariantCulture) ?? "" : "";
                    var types = new Dictionary<string, TType>();
                    foreach (var d in SplitDecl(decl)) types[d.name] = d.type;
                    int pos = 0;
                    var names = types.Keys.ToList();
                    for (int i = 2; i < args.Count; i++)
                    {
                        string pn = args[i].Name?.ToLowerInvariant() ?? (pos < names.Count ? names[pos] : null);
                        pos++;
                        if (pn == null) continue;
                        var ty = types.TryGetValue(pn, out var tt) ? tt : args[i].Type;
                        scope[pn] = new Var { Type = ty ?? args[i].Type, Value = StoreValue(args[i].Value, ty) };
                    }
                    foreach (var nm in names) if (!scope.ContainsKey(nm)) scope[nm] = new Var { Type = types[nm], Value = null };
                    RunScoped(scope, Lexer.Split(Lexer.Lex(sql)));
                    return;
                }
            case "sp_attach_db":
                {
                    string db = Convert.ToString(Arg(0), CultureInfo.InvariantCulture);
                    string file = Convert.ToString(Arg(1), CultureInfo.InvariantCulture);
                    if (string.IsNullOrEmpty(db) || string.IsNullOrEmpty(file)) throw new SqlErr(201, "Procedure or function 'sp_attach_db' expects parameter '@filename1', which was not supplied.");
                    if (Srv.Find(db) != null) throw new SqlErr(1801, $"Database '{db}' already exists. Choose a different database name.");
                    string path = Srv.MapPath(file);
                    if (!File.Exists(path)) throw new SqlErr(5120, $"Unable to open the physical file \"{file}\". Operating system error 2: \"2(The system cannot find the file specified.)\".");
                    string log = args.Count > 2 ? Srv.MapPath(Convert.ToString(Arg(2), CultureInfo.InvariantCulture)) : null;
                    // The log file path is only written to the log and is not checked or used,
                    // while SQL Server opens it as the database's log.
                    Srv.Register(db, path);
                    Log.Write($"attached {db} = {path}" + (log != null ? " (log " + log + ")" : ""));
                    return;
                }
            case "sp_detach_db":
                {
                    string db = Convert.ToString(Arg(0), CultureInfo.InvariantCulture);
                    var e = Srv.Find(db) ?? throw new SqlErr(15010, $"The database '{db}' does not exist. Supply a valid database name. To see available databases, use sys.databases.");
                    if (e.Id == 1) throw new SqlErr(7940, "System databases master, model, msdb, and tempdb cannot be detached.");
                    if (Srv.Sessions().Any(x => string.Equals(x.Db, e.Name, StringComparison.OrdinalIgnoreCase)))
                        throw new SqlErr(3703, $"Cannot detach the database '{e.Name}' because it is currently in use.");
                    foreach (var x in Srv.Sessions()) if (x == s && s.Attached.Contains(e.Name)) { Lite.Exec(s.Conn, $"DETACH DATABASE {Tx.Q(e.Name)}"); s.Attached.Remove(e.Name); }
                    Srv.Unregister(e.Name);
                    Log.Write($"detached {e.Name} ({e.Path})");
                    return;
                }
        }
        var r = Lite.Query(s.Conn, "SELECT name, params, body FROM __procs WHERE name = @p0", name);
        if (r.Count == 0) throw new SqlErr(2812, $"Could not find stored procedure '{name}'.");
        string pname = (string)r[0][0];
        var decls = ((string)r[0][1]).Split('\n', StringSplitOptions.RemoveEmptyEntries).Select(l => l.Split('\t')).ToList();
        var sc = new Dictionary<string, Var>();
        for (int i = 0; i < decls.Count; i++)
        {
            string p = decls[i][0];
            var ty = TType.Parse(decls[i][1]) ?? new TType(TK.Str);
            object v = Missing.Value;
            var named = args.FindIndex(a => a.Name != null && string.Equals(a.Name, p, StringComparison.OrdinalIgnoreCase));
            if (named >= 0) v = args[named].Value;
            else if (i < args.Count && args[i].Name == null) v = args[i].Value;
            if (v is Missing)
            {
                if (decls[i].Length > 2 && decls[i][2].Length > 0) v = ArgValue(Lexer.Lex(decls[i][2]));
                else throw new SqlErr(201, $"Procedure or function '{pname}' expects parameter '{p}', which was not supplied.");
            }
            sc[p] = new Var { Type = ty, Value = StoreValue(v, ty) };
        }
        foreach (var a in args) if (a.Name != null && !sc.ContainsKey(a.Name.ToLowerInvariant()))
                throw new SqlErr(8145, $"{a.Name} is not a parameter for procedure {pname}.");
        var body = Lexer.Lex((string)r[0][2]);
        while (body.Count >= 2 && body[0].Is("BEGIN") && !(body[1].IsAny("TRAN", "TRANSACTION")) && body[body.Count - 1].Is("END"))
            body = body.Skip(1).Take(body.Count - 2).ToList();
        procDepth++;
        try { RunScoped(sc, Lexer.Split(body)); }
        finally { procDepth--; }
    }

    void RunScoped(Dictionary<string, Var> scope, List<List<Tok>> stmts)
    {
        var saved = vars;
        bool noCount = s.NoCount;   // SET options made inside a procedure end with it
        vars = scope;
        try { RunStatements(stmts, false); }
        finally { vars = saved; s.NoCount = noCount; }
    }

    static List<(string name, TType type)> SplitDecl(string decl)
    {
        var r = new List<(string, TType)>();
        var toks = Lexer.Lex(decl);
        var cur = new List<Tok>();
        int depth = 0;
        for (int i = 0; i <= toks.Count; i++)
        {
            if (i == toks.Count || (depth == 0 && toks[i].T == TT.Comma))
            {
                if (cur.Count > 0 && cur[0].T == TT.Var)
                {
                    var typeToks = cur.Skip(1).Where(x => !x.IsAny("OUTPUT", "OUT", "AS")).ToList();
                    r.Add((cur[0].V.ToLowerInvariant(), TType.Parse(string.Join("", typeToks.Select(x => x.V)))));
                }
                cur = new List<Tok>();
                continue;
            }
            if (toks[i].T == TT.LP) depth++;
            if (toks[i].T == TT.RP) depth--;
            cur.Add(toks[i]);
        }
        return r;
    }

    /// <summary>A value as stored in a variable of type ty (SQLite form).</summary>
    static object StoreValue(object v, TType ty)
    {
        v = ToSqlite(v);
        if (v == null || ty == null) return v;
        if (ty.K == TK.Str) return v is string ? v : ToNet(v, new TType(TK.Str));
        return Funcs.Cast(v, ty);
    }

    // ------------------------------------------------------------------ variables, SET, IF

    void SetVar(string name, object v)
    {
        if (!vars.TryGetValue(name, out var x)) throw new SqlErr(137, $"Must declare the scalar variable \"{name}\".", 15);
        x.Value = StoreValue(v, x.Type);
    }

    /// <summary>Evaluates an expression (tokens) to a SQLite value.</summary>
    object Eval(List<Tok> expr, TType ty)
    {
        var toks = new List<Tok> { new Tok(TT.Id, "SELECT") };
        toks.AddRange(Normalize(expr));
        var tx = new Tx(toks, this);
        string sql = tx.Walk(0, toks.Count);
        RefreshVirtuals();
        var rows = Lite.Query(s.Conn, sql, Bind, out _, out _, out _);
        object v = rows.Count > 0 ? rows[0][0] : null;
        return ty == null ? v : StoreValue(v, ty);
    }

    void Declare(List<Tok> t)
    {
        int i = 1, depth = 0, st = 1;
        for (; i <= t.Count; i++)
        {
            if (i == t.Count || (depth == 0 && t[i].T == TT.Comma))
            {
                var part = t.Skip(st).Take(i - st).ToList();
                if (part.Count >= 2 && part[0].T == TT.Var)
                {
                    int x = 1;
                    if (part[x].Is("AS")) x++;
                    if (part[x].Is("TABLE")) throw new SqlErr(50000, "Table variables are not supported by this SQL Server stand-in.");
                    int ts = x;
                    while (x < part.Count && !part[x].IsOp("=")) x++;
                    var ty = TType.Parse(string.Join("", part.Skip(ts).Take(x - ts).Select(y => y.V))) ?? throw new SqlErr(2715, $"Column, parameter, or variable #1: Cannot find data type {part[ts].V}.");
                    string name = part[0].V.ToLowerInvariant();
                    vars[name] = new Var { Type = ty };
                    if (x < part.Count) vars[name].Value = Eval(part.Skip(x + 1).ToList(), ty);
                }
                st = i + 1;
                continue;
            }
            if (t[i].T == TT.LP) depth++;
            if (t[i].T == TT.RP) depth--;
        }
    }

    void Set(List<Tok> t)
    {
        if (t.Count >= 3 && t[1].T == TT.Var && t[2].T == TT.Op)
        {
            string name = t[1].V.ToLowerInvariant();
            if (!vars.TryGetValue(name, out var v)) throw new SqlErr(137, $"Must declare the scalar variable \"{t[1].V}\".", 15);
            var expr = t.Skip(3).ToList();
            if (t[2].V.Length == 2 && t[2].V[1] == '=')
            {
                var e2 = new List<Tok> { t[1], new Tok(TT.Op, t[2].V.Substring(0, 1)), new Tok(TT.LP, "(") };
                e2.AddRange(expr); e2.Add(new Tok(TT.RP, ")"));
                expr = e2;
            }
            v.Value = Eval(expr, v.Type);
            return;
        }
        string opt = t.Count > 1 ? t[1].U : "";
        string val = t.Count > 2 ? t[t.Count - 1].U : "";
        // Only NOCOUNT, FMTONLY and DATEFORMAT have an effect; any other SET option, such as
        // XACT_ABORT or ROWCOUNT, is accepted and ignored, while SQL Server applies it.
        if (opt == "NOCOUNT") s.NoCount = val == "ON";
        else if (opt == "FMTONLY") s.FmtOnly = val == "ON";
        else if (opt == "DATEFORMAT") TDate.DayFirst = s.DayFirst = val.StartsWith("D");
    }

    // ------------------------------------------------------------------ databases

    void CreateDatabase(List<Tok> t)
    {
        string name = t[2].V;
        string data = null, log = null;
        bool inLog = false, attach = false;
        for (int i = 3; i < t.Count; i++)
        {
            if (t[i].Is("LOG") && i + 1 < t.Count && t[i + 1].Is("ON")) inLog = true;
            if (t[i].Is("FILENAME") && i + 2 < t.Count && t[i + 1].IsOp("=") && t[i + 2].T == TT.Str)
            {
                if (inLog) log ??= t[i + 2].V; else data ??= t[i + 2].V;
            }
            if (t[i].Is("FOR") && i + 1 < t.Count && t[i + 1].IsAny("ATTACH", "ATTACH_REBUILD_LOG")) attach = true;
        }
        if (Srv.Find(name) != null) throw new SqlErr(1801, $"Database '{name}' already exists. Choose a different database name.");
        string path = data != null ? Srv.MapPath(data) : Path.Combine(Srv.DataDir, name + ".mdf");
        string logPath = log != null ? Srv.MapPath(log) : data != null ? null : Path.Combine(Srv.DataDir, name + "_log.ldf");
        if (attach)
        {
            if (!File.Exists(path)) throw new SqlErr(5120, $"Unable to open the physical file \"{data}\". Operating system error 2: \"2(The system cannot find the file specified.)\".");
        }
        else
        {
            string dir = Path.GetDirectoryName(path);
            // SQL Server would fail here (error 5133); the program's own MkDir of a Windows path does not
            // make this folder on Linux, so the stand-in makes it.
            try { Directory.CreateDirectory(dir); }
            catch (Exception ex) { throw new SqlErr(5133, $"Directory lookup for the file \"{data ?? path}\" failed with the operating system error 5({ex.Message})."); }
            if (File.Exists(path))
                throw new SqlErr(5170, $"Cannot create file '{data ?? path}' because it already exists. Change the file path or the file name, and retry the operation.");
            using (var c = Srv.Open(path, null)) { Lite.Exec(c, "PRAGMA user_version = 1"); c.Close(); }
            if (logPath != null && !File.Exists(logPath)) { Directory.CreateDirectory(Path.GetDirectoryName(logPath)); File.WriteAllBytes(logPath, Array.Empty<byte>()); }
        }
        Srv.Register(name, path);
        Log.Write($"database {name} = {path}");
        outs.Add(new Outcome { Cmd = 0xC6 });
    }

    void DropDatabase(List<Tok> t)
    {
        int i = 2;
        bool ifExists = false;
        if (t.Count > 4 && t[2].Is("IF") && t[3].Is("EXISTS")) { ifExists = true; i = 4; }
        for (; i < t.Count; i++)
        {
            if (t[i].T == TT.Comma) continue;
            string name = t[i].V;
            var e = Srv.Find(name);
            if (e == null) { if (ifExists) continue; throw new SqlErr(3701, $"Cannot drop the database '{name}', because it does not exist or you do not have permission."); }
            if (e.Id == 1) throw new SqlErr(3708, "Cannot drop the database 'master' because it is a system database.");
            if (Srv.Sessions().Any(x => string.Equals(x.Db, e.Name, StringComparison.OrdinalIgnoreCase)))
                throw new SqlErr(3702, $"Cannot drop database \"{e.Name}\" because it is currently in use.");
            if (s.Attached.Contains(e.Name)) { Lite.Exec(s.Conn, $"DETACH DATABASE {Tx.Q(e.Name)}"); s.Attached.Remove(e.Name); }
            Srv.Unregister(e.Name);
            try
            {
                File.Delete(e.Path);
                foreach (var lp in new[] { e.Path.Replace("_Data.MDF", "_Log.LDF").Replace("_Data.mdf", "_Log.ldf").Replace("_data.mdf", "_log.ldf"), Path.Combine(Path.GetDirectoryName(e.Path), Path.GetFileNameWithoutExtension(e.Path) + "_log.ldf") })
                    if (lp != e.Path && File.Exists(lp)) File.Delete(lp);
            }
            catch (Exception ex) { Log.Write("drop database: " + ex.Message); }
        }
        outs.Add(new Outcome { Cmd = 0xC6 });
    }

    void Dbcc(List<Tok> t)
    {
        string what = t.Count > 1 ? t[1].U : "";
        var args = new List<string>();
        if (t.Count > 2 && t[2].T == TT.LP)
        {
            var cur = new StringBuilder();
            for (int i = 3; i < t.Count && t[i].T != TT.RP; i++)
            {
                if (t[i].T == TT.Comma) { args.Add(cur.ToString()); cur.Clear(); continue; }
                if (t[i].T == TT.Dot) { cur.Clear(); continue; }
                if (t[i].Is("dbo") && i + 1 < t.Count && t[i + 1].T == TT.Dot) continue;
                cur.Append(t[i].V);
            }
            args.Add(cur.ToString());
        }
        switch (what)
        {
            case "CHECKIDENT":
                {
                    string table = args.Count > 0 ? args[0].Trim() : "";
                    var cs = Table(table) ?? throw new SqlErr(2501, $"Cannot find a table or object with the name \"{table}\". Check the system catalog.");
                    if (IdentityColumn(cs.Name) == null) throw new SqlErr(7997, $"'{cs.Name}' does not contain an identity column.");
                    if (args.Count > 1 && args[1].Trim().Equals("RESEED", StringComparison.OrdinalIgnoreCase))
                    {
                        if (args.Count > 2) Lite.Exec(s.Conn, "UPDATE __ident SET cur = @p1 WHERE tbl = @p0", cs.Name, long.Parse(args[2].Trim(), CultureInfo.InvariantCulture));
                        else Lite.Exec(s.Conn, $"UPDATE __ident SET cur = IFNULL((SELECT MAX({Tx.Q(IdentityColumn(cs.Name))}) FROM {Tx.Q(cs.Name)}), cur) WHERE tbl = @p0", cs.Name);
                    }
                    var cur = Lite.Query(s.Conn, "SELECT cur FROM __ident WHERE tbl = @p0", cs.Name);
                    outs.Add(new Outcome { Info = $"Checking identity information: current identity value '{cur[0][0]}'." });
                    outs.Add(new Outcome { Info = "DBCC execution completed. If DBCC printed error messages, contact your system administrator." });
                    return;
                }
            case "SHRINKDATABASE":
            case "SHRINKFILE":
                {
                    string db = args.Count > 0 ? args[0].Trim() : "0";
                    // SHRINKFILE always vacuums the current database whatever file it names, and
                    // any target size is ignored; SQL Server shrinks the named file toward that
                    // size.
                    if (what == "SHRINKFILE" || db == "0" || string.Equals(db, s.Db, StringComparison.OrdinalIgnoreCase)) Lite.Exec(s.Conn, "VACUUM");
                    else
                    {
                        var e = Srv.Find(db) ?? throw new SqlErr(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.");
                        using var c = Srv.Open(e.Path, null);
                        Lite.Exec(c, "VACUUM");
                        c.Close();
                    }
                    outs.Add(new Outcome { Info = "DBCC execution completed. If DBCC printed error messages, contact your system administrator." });
                    return;
                }
        }
        // Any other DBCC command does nothing here except report completion, while SQL Server runs
        // the command or raises an error for an unknown one.
        outs.Add(new Outcome { Info = "DBCC execution completed. If DBCC printed error messages, contact your system administrator." });
    }

    // ------------------------------------------------------------------ errors

    public static SqlErr MapError(string msg, string sql)
    {
        if (sql != null) Log.Debug("error: " + msg + " in: " + sql);
        string After(string p) => msg.Substring(msg.IndexOf(p, StringComparison.Ordinal) + p.Length).Trim();
        if (msg.StartsWith("no such table: ")) { string n = After("no such table: "); if (n.StartsWith("main.")) n = n.Substring(5); return new SqlErr(208, $"Invalid object name '{n}'."); }
        if (msg.StartsWith("no such column: ")) { string n = After("no such column: "); return new SqlErr(207, $"Invalid column name '{n.Substring(n.LastIndexOf('.') + 1)}'."); }
        // Every unique failure is reported as error 2627 against a primary key named PK_ plus the
        // table name. SQL Server gives 2601 for a unique index, and uses the real constraint name.
        if (msg.StartsWith("UNIQUE constraint failed: ")) { string n = After("failed: "); string tb = n.Split('.')[0]; return new SqlErr(2627, $"Violation of PRIMARY KEY constraint 'PK_{tb}'. Cannot insert duplicate key in object 'dbo.{tb}'. The duplicate key value is in column(s) {n}."); }
        if (msg.StartsWith("NOT NULL constraint failed: ")) { var p = After("failed: ").Split('.'); return new SqlErr(515, $"Cannot insert the value NULL into column '{p.Last()}', table '{p[0]}'; column does not allow nulls. INSERT fails."); }
        if (msg.StartsWith("CHECK constraint failed: __len_")) { string c = After("__len_"); return new SqlErr(8152, $"String or binary data would be truncated (column '{c}')."); }
        if (msg.StartsWith("CHECK constraint failed") || msg.StartsWith("FOREIGN KEY constraint failed")) return new SqlErr(547, $"The statement conflicted with a constraint: {msg}.");
        if (msg.Contains("already exists")) { var m = System.Text.RegularExpressions.Regex.Match(msg, @"(?:table|view|index|trigger) ""?([^ ""]+)""? already exists"); return new SqlErr(2714, $"There is already an object named '{(m.Success ? m.Groups[1].Value : msg)}' in the database."); }
        if (msg.StartsWith("near ")) { var m = System.Text.RegularExpressions.Regex.Match(msg, "near \"(.*)\": syntax error"); return new SqlErr(102, $"Incorrect syntax near '{(m.Success ? m.Groups[1].Value : msg)}'.", 15); }
        if (msg.StartsWith("incomplete input")) return new SqlErr(102, "Incorrect syntax near the end of the statement.", 15);
        if (msg.StartsWith("no such function: ")) return new SqlErr(195, $"'{After("no such function: ")}' is not a recognized built-in function name.", 15);
        if (msg.Contains("values were supplied") || msg.Contains("values for")) return new SqlErr(213, "Column name or number of supplied values does not match table definition.");
        if (msg.StartsWith("ambiguous column name: ")) return new SqlErr(209, $"Ambiguous column name '{After("ambiguous column name: ")}'.");
        if (msg.StartsWith("Conversion failed when converting date")) return new SqlErr(241, msg);
        if (msg.StartsWith("Conversion failed")) return new SqlErr(245, msg);
        if (msg.StartsWith("Error converting data type")) return new SqlErr(8114, msg);
        if (msg.Contains("is not a recognized")) return new SqlErr(155, msg, 15);
        // A busy SQLite file becomes a lock time-out; SQL Server's default lock time-out waits
        // without limit.
        if (msg.Contains("database is locked")) return new SqlErr(1222, "Lock request time out period exceeded.");
        return new SqlErr(50000, msg);
    }
}
