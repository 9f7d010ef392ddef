// A stand-in for SQL Server written for this project: a small TDS server over SQLite, not the real thing.
// This file: the TDS 7.4 protocol (MS-TDS): packets, PRELOGIN, LOGIN7, SQL batches, RPC requests
// (sp_executesql and stored procedures), attention, transaction manager requests, and the
// tokens of the reply (LOGINACK, ENVCHANGE, COLMETADATA, ROW, DONE*, ERROR, INFO, RETURNSTATUS).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServerStub;

/// <summary>Builds a token stream.</summary>
class W
{
    public readonly MemoryStream M = new MemoryStream();
    public void U8(int v) => M.WriteByte((byte)v);
    public void U16(int v) { U8(v); U8(v >> 8); }
    public void I32(int v) { U16(v); U16(v >> 16); }
    public void U32(uint v) => I32((int)v);
    public void I64(long v) { I32((int)v); I32((int)(v >> 32)); }
    public void Bytes(byte[] b) => M.Write(b, 0, b.Length);
    public void Ucs2(string s) => Bytes(Encoding.Unicode.GetBytes(s));
    public void BVarchar(string s) { s ??= ""; U8(s.Length); Ucs2(s); }
    public void UsVarchar(string s) { s ??= ""; U16(s.Length); Ucs2(s); }

    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 }; // SQL_Latin1_General_CP1_CI_AS

    public void EnvChange(int type, string nv, string ov)
    {
        nv ??= ""; ov ??= "";
        U8(0xE3); U16(1 + 1 + nv.Length * 2 + 1 + ov.Length * 2); U8(type); BVarchar(nv); BVarchar(ov);
    }
    public void EnvChangeBytes(int type, byte[] nv, byte[] ov)
    {
        U8(0xE3); U16(1 + 1 + nv.Length + 1 + ov.Length); U8(type); U8(nv.Length); Bytes(nv); U8(ov.Length); Bytes(ov);
    }
    public void Message(int token, int number, int state, int cls, string msg, string proc = "", int line = 1)
    {
        const string server = "SQLSTUB";
        msg ??= "";
        U8(token);
        U16(4 + 1 + 1 + 2 + msg.Length * 2 + 1 + server.Length * 2 + 1 + proc.Length * 2 + 4);
        I32(number); U8(state); U8(cls); UsVarchar(msg); BVarchar(server); BVarchar(proc); I32(line);
    }
    public void LoginAck()
    {
        const string prog = "Microsoft SQL Server";
        // The TDS version and program version in this LOGINACK are fixed values, whereas SQL
        // Server answers with the version negotiated from the client's LOGIN7.
        U8(0xAD); U16(1 + 4 + 1 + prog.Length * 2 + 4);
        U8(1); U8(0x74); U8(0x00); U8(0x00); U8(0x04);
        BVarchar(prog);
        U8(11); U8(0); U8(0x0B); U8(0xB8);
    }
    public void Done(int token, int status, int cmd, long count) { U8(token); U16(status); U16(cmd); I64(count); }
}

class TdsConnection
{
    readonly Server srv;
    readonly TcpClient tcp;
    readonly NetworkStream ns;
    Session s;
    Engine eng;
    string initialDb;
    int packetSize = 4096;
    byte packetId;

    public TdsConnection(Server server, TcpClient client)
    {
        srv = server; tcp = client; ns = client.GetStream();
        tcp.NoDelay = true;
    }

    public void Run()
    {
        try
        {
            while (true)
            {
                var msg = ReadMessage();
                if (msg == null) break;
                var (type, status, data) = msg.Value;
                if ((status & 0x18) != 0 && s != null) ResetSession();
                switch (type)
                {
                    case 0x12: PreLogin(data); break;
                    case 0x10: if (!Login(data)) return; break;
                    case 0x01: Batch(data); break;
                    case 0x03: Rpc(data); break;
                    // An attention is answered at once with a DONE that carries the attention bit.
                    // Each request here runs to completion before the next message is read, so
                    // there is no running batch to cancel, as SQL Server would.
                    case 0x06: { var w = new W(); w.Done(0xFD, 0x0020, 0, 0); Send(w); break; }
                    case 0x0E: TransactionManager(data); break;
                    default: Log.Write($"unsupported TDS packet type 0x{type:X2}"); return;
                }
            }
        }
        catch (IOException) { }
        catch (SocketException) { }
        catch (Exception ex) { Log.Write("connection error: " + ex); }
        finally
        {
            if (s != null) { s.Close(); srv.EndSession(s); Log.Debug($"spid {s.Spid} disconnected"); }
            try { tcp.Close(); } catch { }
        }
    }

    void ReadExactly(byte[] buf, int off, int len)
    {
        while (len > 0)
        {
            int n = ns.Read(buf, off, len);
            if (n <= 0) throw new IOException("connection closed");
            off += n; len -= n;
        }
    }

    /// <summary>sp_reset_connection: a pooled connection starts again as after login.</summary>
    void ResetSession()
    {
        s.NoCount = s.FmtOnly = s.DayFirst = false;
        s.LastIdentity = null;
        if (!string.Equals(s.Db, initialDb, StringComparison.OrdinalIgnoreCase)) { try { s.Use(initialDb); } catch (SqlErr) { } }
    }

    (byte, byte, byte[])? ReadMessage()
    {
        var body = new MemoryStream();
        byte type = 0, first = 0;
        bool started = false;
        var hdr = new byte[8];
        while (true)
        {
            try { ReadExactly(hdr, 0, 8); }
            catch (IOException) { if (body.Length == 0) return null; throw; }
            type = hdr[0];
            if (!started) { first = hdr[1]; started = true; }
            int len = (hdr[2] << 8) | hdr[3];
            if (len < 8) throw new IOException("bad TDS packet length");
            var buf = new byte[len - 8];
            ReadExactly(buf, 0, buf.Length);
            body.Write(buf, 0, buf.Length);
            if ((hdr[1] & 0x01) != 0) break;
        }
        return (type, first, body.ToArray());
    }

    void Send(W w, byte type = 0x04)
    {
        var data = w.M.ToArray();
        int max = packetSize - 8;
        int off = 0;
        var outBuf = new MemoryStream();
        do
        {
            int n = Math.Min(max, data.Length - off);
            bool last = off + n >= data.Length;
            int len = n + 8;
            int spid = s?.Spid ?? 0;
            outBuf.Write(new byte[] { type, (byte)(last ? 1 : 0), (byte)(len >> 8), (byte)len, (byte)(spid >> 8), (byte)spid, ++packetId, 0 }, 0, 8);
            outBuf.Write(data, off, n);
            off += n;
        } while (off < data.Length);
        var bytes = outBuf.ToArray();
        ns.Write(bytes, 0, bytes.Length);
        ns.Flush();
    }

    // ------------------------------------------------------------------ login

    void PreLogin(byte[] d)
    {
        // The client's PRELOGIN options in d are never read, and the reply is fixed: it offers no
        // encryption and no MARS whatever the client asks. SQL Server instead negotiates both from
        // the request.
        var opts = new List<(int tok, byte[] data)>
        {
            (0x00, new byte[] { 11, 0, 0x0B, 0xB8, 0, 0 }),  // VERSION
            (0x01, new byte[] { 0x02 }),                     // ENCRYPTION: ENCRYPT_NOT_SUP
            (0x02, new byte[] { 0x00 }),                     // INSTOPT
            (0x03, new byte[0]),                             // THREADID
            (0x04, new byte[] { 0x00 }),                     // MARS off
        };
        var w = new W();
        int off = opts.Count * 5 + 1;
        foreach (var o in opts) { w.U8(o.tok); w.U8(off >> 8); w.U8(off); w.U8(o.data.Length >> 8); w.U8(o.data.Length); off += o.data.Length; }
        w.U8(0xFF);
        foreach (var o in opts) w.Bytes(o.data);
        Send(w);
    }

    static string LoginString(byte[] d, int at)
    {
        int ib = d[at] | (d[at + 1] << 8), cch = d[at + 2] | (d[at + 3] << 8);
        if (cch == 0 || ib + cch * 2 > d.Length) return "";
        return Encoding.Unicode.GetString(d, ib, cch * 2);
    }

    bool Login(byte[] d)
    {
        int requested = BitConverter.ToInt32(d, 8);
        string host = LoginString(d, 36), user = LoginString(d, 40), app = LoginString(d, 48), database = LoginString(d, 68);
        if (string.IsNullOrEmpty(database)) database = "master";
        s = srv.NewSession();
        s.Closed = () => { try { return tcp.Client.Poll(0, SelectMode.SelectRead) && tcp.Client.Available == 0; } catch (Exception) { return true; } };
        s.Host = host; s.App = app; s.Login = string.IsNullOrEmpty(user) ? "sa" : user;
        var w = new W();
        try { s.Use(database); }
        catch (Exception ex)
        {
            if (!(ex is SqlErr)) Log.Write($"cannot open database '{database}': {ex.Message}");
            Log.Write($"login to unknown database '{database}' refused");
            // SQL Server sends 4060 and then 18456; Mono's SqlClient takes 4060 for a transient
            // error and retries the login 10 s later, so only 18456 goes, with 4060's text.
            w.Message(0xAA, 18456, 1, 14, $"Cannot open database \"{database}\" requested by the login. The login failed for user '{s.Login}'.");
            w.Done(0xFD, 0x0002, 0, 0);
            Send(w);
            return false;
        }
        eng = new Engine(s);
        initialDb = s.Db;
        if (requested >= 512 && requested <= 32767) packetSize = requested;
        w.EnvChange(1, s.Db, "master");
        w.Message(0xAB, 5701, 2, 0, $"Changed database context to '{s.Db}'.");
        w.U8(0xE3); w.U16(1 + 1 + 5 + 1); w.U8(7); w.U8(5); w.Bytes(W.Collation); w.U8(0);
        w.EnvChange(2, "us_english", "");
        w.Message(0xAB, 5703, 1, 0, "Changed language setting to us_english.");
        w.LoginAck();
        w.EnvChange(4, packetSize.ToString(CultureInfo.InvariantCulture), "4096");
        w.Done(0xFD, 0, 0, 0);
        Send(w);
        Log.Debug($"spid {s.Spid} logged in to {s.Db} from {host} ({app})");
        return true;
    }

    // ------------------------------------------------------------------ requests

    static int SkipHeaders(byte[] d)
    {
        if (d.Length < 4) return 0;
        int total = BitConverter.ToInt32(d, 0);
        if (total >= 4 && total <= d.Length && total < 4096)
        {
            // sanity check: the headers must add up
            int p = 4;
            while (p + 6 <= total) { int hl = BitConverter.ToInt32(d, p); if (hl < 6) return 0; p += hl; }
            if (p == total) return total;
        }
        return 0;
    }

    void Batch(byte[] d)
    {
        int skip = SkipHeaders(d);
        string sql = Encoding.Unicode.GetString(d, skip, d.Length - skip);
        Log.Debug($"spid {s.Spid} batch: {sql}");
        s.LastBatch = DateTime.Now;
        string before = s.Db;
        var outs = eng.RunBatch(sql);
        s.Cmd = "AWAITING COMMAND";
        Send(Reply(outs, false, before));
    }

    static readonly string[] ProcIds = { null, "sp_cursor", "sp_cursoropen", "sp_cursorprepare", "sp_cursorexecute", "sp_cursorprepexec", "sp_cursorunprepare", "sp_cursorfetch", "sp_cursoroption", "sp_cursorclose", "sp_executesql", "sp_prepare", "sp_execute", "sp_prepexec", "sp_prepexecrpc", "sp_unprepare" };

    void Rpc(byte[] d)
    {
        var r = new Reader(d, SkipHeaders(d));
        var all = new W();
        string before = s.Db;
        s.LastBatch = DateTime.Now;
        while (!r.End)
        {
            int nl = r.U16();
            string name = nl == 0xFFFF ? (r.U16() is int id && id < ProcIds.Length ? ProcIds[id] : "proc#" + id) : r.Ucs2(nl);
            // The option flags here, and each parameter's status flags below, are skipped. As a
            // result an output parameter gets no RETURNVALUE token in the reply, unlike SQL
            // Server, which sends one for each output parameter.
            r.U16(); // option flags
            var args = new List<(string, TType, object)>();
            while (!r.End && r.Peek() != 0x80 && r.Peek() != 0xFF && r.Peek() != 0xFE)
            {
                string pn = r.Ucs2(r.U8());
                r.U8(); // status flags
                var (ty, val) = r.TypeAndValue();
                args.Add((string.IsNullOrEmpty(pn) ? null : pn, ty, val));
            }
            Log.Debug($"spid {s.Spid} rpc {name}: " + string.Join(", ", args.Select(a => a.Item1 + "=" + a.Item3)));
            var outs = eng.RunRpc(name, args);
            var w = Reply(outs, true, before);
            all.Bytes(w.M.ToArray());
            if (!r.End) r.U8(); // batch separator
        }
        s.Cmd = "AWAITING COMMAND";
        Send(all);
    }

    void TransactionManager(byte[] d)
    {
        var r = new Reader(d, SkipHeaders(d));
        int req = r.U16();
        var w = new W();
        var desc = BitConverter.GetBytes((long)s.Spid);
        try
        {
            switch (req)
            {
                // The isolation level and transaction name that follow a TM_BEGIN_XACT request are
                // not read, whereas SQL Server applies them. The descriptor handed back is just
                // the spid as eight little-endian bytes.
                case 5: Lite.Exec(s.Conn, "BEGIN"); w.EnvChangeBytes(8, desc, new byte[0]); break;
                case 7: Lite.Exec(s.Conn, "COMMIT"); w.EnvChangeBytes(9, new byte[0], desc); break;
                case 8: Lite.Exec(s.Conn, "ROLLBACK"); w.EnvChangeBytes(10, new byte[0], desc); break;
                // A TM_SAVE_XACT request is acknowledged without making any savepoint in SQLite,
                // unlike SQL Server, which creates the named savepoint.
                case 9: break;
                default: throw new SqlErr(50000, "Distributed transactions are not supported by this SQL Server stand-in.");
            }
            w.Done(0xFD, 0, 0, 0);
        }
        catch (SqlErr e) { w.Message(0xAA, e.Number, 1, e.Class, e.Message); w.Done(0xFD, 2, 0, 0); }
        catch (Exception e) { w.Message(0xAA, 50000, 1, 16, e.Message); w.Done(0xFD, 2, 0, 0); }
        Send(w);
    }

    // ------------------------------------------------------------------ replies

    W Reply(List<Outcome> outs, bool rpc, string dbBefore)
    {
        var w = new W();
        int lastDone = -1;
        for (int i = 0; i < outs.Count; i++) if (outs[i].NewDb == null && outs[i].Info == null) lastDone = i;
        bool closing = lastDone < outs.Count - 1 || lastDone < 0;   // messages after the last statement: end with a DONE of our own
        if (closing) lastDone = -1;
        bool anyError = false;
        for (int i = 0; i < outs.Count; i++)
        {
            var o = outs[i];
            if (o.NewDb != null)
            {
                w.EnvChange(1, o.NewDb, dbBefore);
                w.Message(0xAB, 5701, 1, 0, $"Changed database context to '{o.NewDb}'.");
                dbBefore = o.NewDb;
                continue;
            }
            if (o.Info != null) { w.Message(0xAB, 0, 1, 0, o.Info); continue; }
            int status = (rpc || i != lastDone) ? 0x0001 : 0;
            int tok = rpc ? 0xFF : 0xFD;
            if (o.Err != null)
            {
                anyError = true;
                w.Message(0xAA, o.Err.Number, 1, o.Err.Class, o.Err.Message);
                w.Done(tok, status | 0x0002, o.Cmd, 0);
                continue;
            }
            if (o.Rs != null)
            {
                WriteResult(w, o.Rs);
                w.Done(tok, status | 0x0010, 0xC1, o.Rs.Rows.Count);
                continue;
            }
            if (o.Count >= 0 && !s.NoCount) status |= 0x0010;
            w.Done(tok, status, o.Cmd, Math.Max(0, o.Count));
        }
        if (rpc)
        {
            w.U8(0x79); w.I32(anyError ? -6 : 0);
            w.Done(0xFE, anyError ? 0x0002 : 0, 0, 0);
        }
        else if (closing) w.Done(0xFD, 0, 0, 0);
        return w;
    }

    static void WriteResult(W w, ResultSet rs)
    {
        int n = rs.Names.Count;
        var plp = new bool[n];
        var prec = new int[n];
        for (int c = 0; c < n; c++)
        {
            var t = rs.Types[c];
            if (t.K == TK.Str || t.K == TK.Bin)
                plp[c] = rs.Rows.Any(r => r[c] is string s ? s.Length > 4000 : r[c] is byte[] b && b.Length > 8000);
            if (t.K == TK.Dec)
            {
                // Precision is widened to fit the values actually present, where SQL Server
                // reports the declared precision. For example, a column typed (5,2) that holds
                // 12345.6 starts at p = 5, then finds 5 integer digits, so p = 5 + 2 = 7 is sent.
                int p = Math.Max(t.P, t.S + 1);
                foreach (var r in rs.Rows)
                    if (r[c] is decimal m)
                    {
                        var ip = Math.Truncate(Math.Abs(m));
                        int digits = ip == 0 ? 1 : ip.ToString(CultureInfo.InvariantCulture).Length;
                        p = Math.Max(p, digits + t.S);
                    }
                prec[c] = Math.Min(38, p);
            }
        }
        w.U8(0x81);
        w.U16(n);
        for (int c = 0; c < n; c++)
        {
            var t = rs.Types[c];
            w.U32(0);
            w.U16(0x0009);
            // The flags 0x0009 mark every column nullable. Strings always go out as nvarchar (8000
            // bytes, or max once any value passes 4000 characters), binaries as varbinary, and
            // every date type, date-only included, as datetime. Column metadata therefore does not
            // follow the declared column type as it does in SQL Server.
            switch (t.K)
            {
                case TK.Str: w.U8(0xE7); w.U16(plp[c] ? 0xFFFF : 8000); w.Bytes(W.Collation); break;
                case TK.Bin: w.U8(0xA5); w.U16(plp[c] ? 0xFFFF : 8000); break;
                case TK.Int: w.U8(0x26); w.U8(4); break;
                case TK.BigInt: w.U8(0x26); w.U8(8); break;
                case TK.SmallInt: w.U8(0x26); w.U8(2); break;
                case TK.TinyInt: w.U8(0x26); w.U8(1); break;
                case TK.Bit: w.U8(0x68); w.U8(1); break;
                case TK.Dec: w.U8(0x6A); w.U8(17); w.U8(prec[c]); w.U8(t.S); break;
                case TK.Float: w.U8(0x6D); w.U8(8); break;
                case TK.Real: w.U8(0x6D); w.U8(4); break;
                case TK.Date: w.U8(0x6F); w.U8(8); break;
            }
            w.BVarchar(rs.Names[c] ?? "");
        }
        foreach (var row in rs.Rows)
        {
            w.U8(0xD1);
            for (int c = 0; c < n; c++) WriteValue(w, rs.Types[c], row[c], plp[c]);
        }
    }

    static void WriteValue(W w, TType t, object v, bool plp)
    {
        switch (t.K)
        {
            case TK.Str:
            case TK.Bin:
                {
                    byte[] b = v == null ? null : t.K == TK.Str ? Encoding.Unicode.GetBytes((string)v) : (byte[])v;
                    if (plp)
                    {
                        if (b == null) { w.I64(-1); return; }
                        w.I64(b.Length);
                        if (b.Length > 0) { w.I32(b.Length); w.Bytes(b); }
                        w.I32(0);
                    }
                    else if (b == null) w.U16(0xFFFF);
                    else { w.U16(b.Length); w.Bytes(b); }
                    return;
                }
            case TK.Int: if (v == null) w.U8(0); else { w.U8(4); w.I32((int)v); } return;
            case TK.BigInt: if (v == null) w.U8(0); else { w.U8(8); w.I64((long)v); } return;
            case TK.SmallInt: if (v == null) w.U8(0); else { w.U8(2); w.U16((short)v); } return;
            case TK.TinyInt: if (v == null) w.U8(0); else { w.U8(1); w.U8((byte)v); } return;
            case TK.Bit: if (v == null) w.U8(0); else { w.U8(1); w.U8((bool)v ? 1 : 0); } return;
            case TK.Float: if (v == null) w.U8(0); else { w.U8(8); w.Bytes(BitConverter.GetBytes((double)v)); } return;
            case TK.Real: if (v == null) w.U8(0); else { w.U8(4); w.Bytes(BitConverter.GetBytes((float)v)); } return;
            case TK.Date:
                {
                    if (v == null) { w.U8(0); return; }
                    var d = (DateTime)v;
                    int days = (int)(d.Date - new DateTime(1900, 1, 1)).TotalDays;
                    long ticks = (long)Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond);
                    if (ticks >= 300L * 86400) { days++; ticks -= 300L * 86400; }
                    w.U8(8); w.I32(days); w.U32((uint)ticks);
                    return;
                }
            case TK.Dec:
                {
                    if (v == null) { w.U8(0); return; }
                    decimal m = Math.Round((decimal)v, Math.Min(28, t.S), MidpointRounding.AwayFromZero);
                    int[] bits = decimal.GetBits(m);
                    int scale = (bits[3] >> 16) & 0xFF;
                    bool neg = bits[3] < 0;
                    var big = ((BigInteger)(uint)bits[2] << 64) | ((BigInteger)(uint)bits[1] << 32) | (uint)bits[0];
                    if (scale < t.S) big *= BigInteger.Pow(10, t.S - scale);
                    else if (scale > t.S) big /= BigInteger.Pow(10, scale - t.S);
                    var raw = big.ToByteArray();
                    var b16 = new byte[16];
                    Array.Copy(raw, b16, Math.Min(16, raw.Length));
                    w.U8(17); w.U8(neg && !big.IsZero ? 0 : 1); w.Bytes(b16);
                    return;
                }
        }
    }
}

/// <summary>Reads RPC parameters.</summary>
class Reader
{
    readonly byte[] d;
    int p;
    public Reader(byte[] data, int pos) { d = data; p = pos; }
    public bool End => p >= d.Length;
    public int Peek() => d[p];
    public int U8() => d[p++];
    public int U16() { int v = d[p] | (d[p + 1] << 8); p += 2; return v; }
    public int I32() { int v = BitConverter.ToInt32(d, p); p += 4; return v; }
    public long I64() { long v = BitConverter.ToInt64(d, p); p += 8; return v; }
    public byte[] Bytes(int n) { var b = new byte[n]; Array.Copy(d, p, b, 0, n); p += n; return b; }
    public string Ucs2(int chars) { string s = Encoding.Unicode.GetString(d, p, chars * 2); p += chars * 2; return s; }

    static Encoding Ansi()
    {
        try { Encoding.RegisterProvider(CodePagesEncodingProvider.Instance); return Encoding.GetEncoding(1252); }
        catch { return Encoding.Latin1; }
    }
    static readonly Encoding Cp1252 = Ansi();

    byte[] Plp()
    {
        long total = I64();
        if (total == -1) return null;
        var ms = new MemoryStream();
        while (true)
        {
            int n = I32();
            if (n == 0) break;
            ms.Write(d, p, n); p += n;
        }
        return ms.ToArray();
    }

    /// <summary>TYPE_INFO followed by the value; returns the T-SQL type and a .NET value.</summary>
    public (TType, object) TypeAndValue()
    {
        int ty = U8();
        switch (ty)
        {
            case 0x1F: return (null, null);
            case 0x30: return (new TType(TK.TinyInt) { Name = "tinyint" }, (long)U8());
            case 0x32: return (new TType(TK.Bit) { Name = "bit" }, U8() != 0);
            case 0x34: return (new TType(TK.SmallInt) { Name = "smallint" }, (long)(short)U16());
            case 0x38: return (new TType(TK.Int) { Name = "int" }, (long)I32());
            case 0x7F: return (new TType(TK.BigInt) { Name = "bigint" }, I64());
            case 0x3B: return (new TType(TK.Real) { Name = "real" }, (double)BitConverter.ToSingle(Bytes(4), 0));
            case 0x3E: return (new TType(TK.Float) { Name = "float" }, BitConverter.ToDouble(Bytes(8), 0));
            case 0x3C: return (new TType(TK.Dec) { P = 19, S = 4, Name = "money" }, Money(8));
            case 0x7A: return (new TType(TK.Dec) { P = 10, S = 4, Name = "smallmoney" }, Money(4));
            case 0x3D: return (new TType(TK.Date) { Name = "datetime" }, DateTimeValue(8));
            case 0x3A: return (new TType(TK.Date) { Name = "smalldatetime" }, DateTimeValue(4));
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
                {
                    U8(); // max length
                    int len = U8();
                    switch (ty)
                    {
                        case 0x26:
                            {
                                var t = new TType(len == 8 ? TK.BigInt : len == 2 ? TK.SmallInt : len == 1 ? TK.TinyInt : TK.Int);
                                if (len == 0) return (new TType(TK.Int) { Name = "int" }, null);
                                long v = len == 1 ? U8() : len == 2 ? (short)U16() : len == 4 ? I32() : I64();
                                return (t, v);
                            }
                        case 0x68: return (new TType(TK.Bit) { Name = "bit" }, len == 0 ? null : (object)(U8() != 0));
                        case 0x6D: return (new TType(TK.Float) { Name = "float" }, len == 0 ? null : len == 4 ? (object)(double)BitConverter.ToSingle(Bytes(4), 0) : BitConverter.ToDouble(Bytes(8), 0));
                        case 0x6E: return (new TType(TK.Dec) { P = 19, S = 4, Name = "money" }, len == 0 ? null : (object)Money(len));
                        case 0x6F: return (new TType(TK.Date) { Name = "datetime" }, len == 0 ? null : (object)DateTimeValue(len));
                        // A uniqueidentifier parameter is handed on as an upper-case string typed
                        // as a string, not as a GUID value.
                        default: return (new TType(TK.Str) { Name = "uniqueidentifier" }, len == 0 ? null : (object)new Guid(Bytes(16)).ToString().ToUpperInvariant());
                    }
                }
            case 0x6A: case 0x6C: case 0x37: case 0x3F:
                {
                    U8(); int prec = U8(), scale = U8();
                    var t = new TType(TK.Dec) { P = prec, S = scale, Name = "decimal" };
                    int len = U8();
                    if (len == 0) return (t, null);
                    bool pos = U8() == 1;
                    var mag = new BigInteger(Bytes(len - 1).Concat(new byte[] { 0 }).ToArray());
                    decimal m = (decimal)mag;
                    for (int i = 0; i < scale; i++) m /= 10;
                    return (t, pos ? m : -m);
                }
            case 0x28:
                {
                    int len = U8();
                    if (len == 0) return (new TType(TK.Date) { DateOnly = true, Name = "date" }, null);
                    var b = Bytes(3);
                    return (new TType(TK.Date) { DateOnly = true, Name = "date" }, new DateTime(1, 1, 1).AddDays(b[0] | (b[1] << 8) | (b[2] << 16)));
                }
            case 0x29: case 0x2A: case 0x2B:
                {
                    int scale = U8();
                    int len = U8();
                    var t = new TType(ty == 0x29 ? TK.Str : TK.Date) { Name = ty == 0x29 ? "time" : "datetime2" };
                    if (len == 0) return (t, null);
                    int tlen = scale <= 2 ? 3 : scale <= 4 ? 4 : 5;
                    var tb = Bytes(tlen).Concat(new byte[8 - tlen]).ToArray();
                    long units = BitConverter.ToInt64(tb, 0);
                    var time = TimeSpan.FromTicks(units * (long)Math.Pow(10, 7 - scale));
                    // A time parameter is likewise handed on as a string typed as a string, in
                    // hh:mm:ss.fffffff form, rather than as a time value.
                    if (ty == 0x29) return (t, time.ToString(@"hh\:mm\:ss\.fffffff", CultureInfo.InvariantCulture));
                    var db = Bytes(3);
                    var dt = new DateTime(1, 1, 1).AddDays(db[0] | (db[1] << 8) | (db[2] << 16)).Add(time);
                    // The offset is added to the UTC date and time and then dropped, so a
                    // datetimeoffset parameter arrives as a datetime2 in the client's local time,
                    // where SQL Server keeps the offset.
                    if (ty == 0x2B) { int off = (short)U16(); dt = dt.AddMinutes(off); }
                    return (t, dt);
                }
            case 0xA7: case 0xAF: case 0xE7: case 0xEF: case 0xA5: case 0xAD:
                {
                    int max = U16();
                    bool text = ty != 0xA5 && ty != 0xAD;
                    bool unicode = ty == 0xE7 || ty == 0xEF;
                    // The five collation bytes are skipped, and varchar values are later decoded
                    // as code page 1252 (or Latin-1 if that cannot be loaded) whatever collation
                    // they name. SQL Server uses the code page the collation gives.
                    if (text) Bytes(5);
                    byte[] b;
                    if (max == 0xFFFF) b = Plp();
                    else { int len = U16(); b = len == 0xFFFF ? null : Bytes(len); }
                    var t = text ? new TType(TK.Str) { Len = max == 0xFFFF ? 0 : unicode ? max / 2 : max, Fixed = ty == 0xAF || ty == 0xEF, Name = unicode ? "nvarchar" : "varchar" } : new TType(TK.Bin) { Name = "varbinary" };
                    if (b == null) return (t, null);
                    return (t, !text ? b : unicode ? (object)Encoding.Unicode.GetString(b) : Cp1252.GetString(b));
                }
            case 0x23: case 0x63: case 0x22:
                {
                    I32();
                    // Here too the collation of text and ntext parameters is skipped, and text is
                    // decoded as code page 1252 rather than the collation's code page.
                    if (ty != 0x22) Bytes(5);
                    int len = I32();
                    var t = ty == 0x22 ? new TType(TK.Bin) { Name = "image" } : new TType(TK.Str) { Name = ty == 0x63 ? "ntext" : "text" };
                    if (len < 0) return (t, null);
                    var b = Bytes(len);
                    return (t, ty == 0x22 ? b : ty == 0x63 ? (object)Encoding.Unicode.GetString(b) : Cp1252.GetString(b));
                }
        }
        // Parameter types not handled above, such as xml, sql_variant or table-valued parameters,
        // end here with error 8016, while SQL Server accepts them.
        throw new SqlErr(8016, $"The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter type 0x{ty:X2} is not supported by this SQL Server stand-in.");
    }

    decimal Money(int len)
    {
        long v = len == 4 ? I32() : ((long)I32() << 32) | (uint)I32();
        return v / 10000m;
    }

    DateTime DateTimeValue(int len)
    {
        if (len == 4)
        {
            int days = U16(), mins = U16();
            return new DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins);
        }
        int dd = I32();
        uint ticks = (uint)I32();
        var d = new DateTime(1900, 1, 1).AddDays(dd).AddTicks((long)Math.Round(ticks * (double)TimeSpan.TicksPerSecond / 300.0));
        return new DateTime(d.Ticks - d.Ticks % TimeSpan.TicksPerMillisecond);
    }
}
