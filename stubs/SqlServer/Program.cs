// Stand-in for SQL Server over PostgreSQL, for this project's tests and local runs.
//
// SQL Server can't run here, so this small program speaks SQL Server's wire protocol (TDS 7.4, as
// System.Data.SqlClient expects it) on 127.0.0.1 and carries every request to PostgreSQL through
// Npgsql. The project's database is kept in PostgreSQL's dialect under Database/ (one function per
// stored procedure); stubs/SqlServer/start creates it and starts this program.
//
//   dotnet SqlServer.dll [port=1433] [--pg "Host=127.0.0.1;Username=postgres;Password=postgres"] [--trace]
//   (the PostgreSQL connection string may also come from the environment variable SQLSERVER_PG)
//
// What it does:
// - PRELOGIN is answered with ENCRYPT_NOT_SUP (no TLS); LOGIN7 is accepted for any user and opens an
//   Npgsql connection to the database the login names ("enterprise" if none).
// - RPC "dbo.rppsp_X" with @A, @B runs  SELECT * FROM "rppsp_x"("a" => $1, "b" => $2)  where every
//   value is passed as untyped text, so PostgreSQL casts it to the declared parameter type.
//   A function returning rows sends them back as a result set (column names as PostgreSQL names
//   them); a scalar function gives a one-column result; a void function gives no result set.
// - Rows affected: a PostgreSQL function can't report how many rows it changed, so a successful call
//   of a void function reports 1 row affected (ExecuteNonQuery returns 1); a call that returns rows
//   reports them as a SELECT, which SqlClient doesn't count (ExecuteNonQuery returns -1).
// - sp_executesql (parameterised CommandType.Text) and plain batches are translated a little:
//   dbo. is dropped, [Name] becomes "name", @name becomes $n (untyped), @@version becomes version(),
//   GETDATE() becomes LOCALTIMESTAMP, CONVERT a CAST, DATEADD an interval sum, TOP n a LIMIT,
//   SERVERPROPERTY(x) reads PostgreSQL's own settings, sp_spaceused reports pg_database_size, and a
//   batch that is just a procedure name (optionally after EXEC) calls that procedure without arguments.
// - Errors: unique violation 23505 -> 2627, foreign key 23503 and check 23514 -> 547, not null 23502
//   -> 515, anything else (RAISE EXCEPTION included) -> 50000 with PostgreSQL's message.
// - BeginTransaction/Commit/Rollback (TDS transaction manager requests) run BEGIN/COMMIT/ROLLBACK;
//   inside a transaction each request runs under a savepoint so that an error leaves the transaction
//   usable, as SQL Server does.
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Numerics;
using System.Text;
using System.Text.RegularExpressions;
using Npgsql;
using NpgsqlTypes;

static class Program
{
    public static bool Trace;
    public static readonly object LogLock = new();

    public static void Log(string s) { lock (LogLock) Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff ") + s); }

    static int Main(string[] args)
    {
        int port = 1433;
        string pg = Environment.GetEnvironmentVariable("SQLSERVER_PG") ?? "Host=127.0.0.1;Port=5432;Username=postgres;Password=postgres";
        for (int i = 0; i < args.Length; i++)
        {
            if (args[i] == "--pg" && i + 1 < args.Length) pg = args[++i];
            else if (args[i] == "--trace") Trace = true;
            else if (int.TryParse(args[i], out int p)) port = p;
        }
        var csb = new NpgsqlConnectionStringBuilder(pg);
        // SQL Server's GETDATE() is local time; give PostgreSQL's session the same time zone.
        if (string.IsNullOrEmpty(csb.Timezone) && (TimeZoneInfo.Local.Id == "UTC" || TimeZoneInfo.Local.Id.Contains('/'))) csb.Timezone = TimeZoneInfo.Local.Id;
        csb.CommandTimeout = 0;
        csb.IncludeErrorDetail = true;
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Log($"SQL Server stand-in listening on 127.0.0.1:{port}, PostgreSQL {csb.Host}:{csb.Port}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            new Thread(() => new Session(client, csb.ConnectionString).Run()) { IsBackground = true }.Start();
        }
    }
}

/// <summary>A buffered result set: column names and kinds, rows of .NET values.</summary>
sealed class Result
{
    public List<string> Names = new();
    public List<Kind> Kinds = new();
    public List<int> Scales = new();
    public List<object[]> Rows = new();
    public bool IsVoid;
}

enum Kind { Guid, Bit, Int1, Int2, Int4, Int8, Decimal, Flt4, Flt8, DateTime2, Date, Time, NVarChar, NVarCharMax, VarBinaryMax }

/// <summary>An error to report to the client as a SQL Server error.</summary>
sealed class TdsError : Exception
{
    public int Number; public byte Class;
    public TdsError(int number, byte cls, string msg) : base(msg) { Number = number; Class = cls; }
}

/// <summary>Reads the little-endian fields of a TDS message.</summary>
sealed class Rd
{
    public readonly byte[] B; public int P;
    public Rd(byte[] b, int p = 0) { B = b; P = p; }
    public bool More => P < B.Length;
    public byte U8() => B[P++];
    public ushort U16() { var v = BitConverter.ToUInt16(B, P); P += 2; return v; }
    public int I32() { var v = BitConverter.ToInt32(B, P); P += 4; return v; }
    public uint U32() { var v = BitConverter.ToUInt32(B, P); P += 4; return v; }
    public long I64() { var v = BitConverter.ToInt64(B, P); P += 8; return v; }
    public byte[] Bytes(int n) { var v = new byte[n]; Array.Copy(B, P, v, 0, n); P += n; return v; }
    public string UStr(int chars) { var s = Encoding.Unicode.GetString(B, P, chars * 2); P += chars * 2; return s; }
    public void SkipAllHeaders() { P += BitConverter.ToInt32(B, P); }
}

sealed class Session
{
    const byte DoneMore = 0x01, DoneError = 0x02, DoneInXact = 0x04, DoneCount = 0x10, DoneAttn = 0x20;
    const byte TokDone = 0xFD, TokDoneProc = 0xFE, TokDoneInProc = 0xFF;
    const ushort CmdSelect = 0xC1, CmdInsert = 0xC3, CmdExecute = 0xE0;
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 }; // Latin1_General_CI_AS
    static int nextSpid = 51;

    readonly TcpClient client;
    readonly NetworkStream net;
    readonly string pgBase;
    readonly int spid = Interlocked.Increment(ref nextSpid);
    NpgsqlConnection pg;
    string database = "";
    int packetSize = 4096;
    byte packetId;
    MemoryStream buf = new();
    BinaryWriter w;
    long tranId;
    int affected;

    public Session(TcpClient c, string pgBase) { client = c; net = c.GetStream(); this.pgBase = pgBase; w = new BinaryWriter(buf); }

    public void Run()
    {
        try
        {
            while (true)
            {
                var (type, status, data) = ReadMessage();
                if (data == null) break;
                if ((status & 0x18) != 0) ResetSession();
                switch (type)
                {
                    case 0x12: PreLogin(); break;
                    case 0x10: Login(data); break;
                    case 0x01: { var r = new Rd(data); r.SkipAllHeaders(); Batch(Encoding.Unicode.GetString(data, r.P, data.Length - r.P)); Flush(); break; }
                    case 0x03: Rpc(data); break;
                    case 0x06: if (Program.Trace) Program.Log($"[{spid}] attention"); Done(TokDone, DoneAttn, 0, 0); Flush(); break;
                    case 0x0E: TransactionManager(data); break;
                    default: Error(new TdsError(50000, 16, $"TDS message type {type} is not supported by the SQL Server stand-in.")); Done(TokDone, DoneError, 0, 0); Flush(); break;
                }
            }
        }
        catch (Exception e) when (e is IOException || e is SocketException || e is ObjectDisposedException) { }
        catch (Exception e) { Program.Log($"[{spid}] session ended: {e}"); }
        finally { try { pg?.Dispose(); } catch { } client.Dispose(); }
    }

    (byte, byte, byte[]) ReadMessage()
    {
        var msg = new MemoryStream();
        byte type = 0, first = 0; bool start = true;
        var hdr = new byte[8];
        while (true)
        {
            if (!ReadFull(hdr, 8)) return (0, 0, null);
            int len = hdr[2] << 8 | hdr[3];
            var body = new byte[len - 8];
            if (!ReadFull(body, body.Length)) return (0, 0, null);
            if (start) { type = hdr[0]; first = hdr[1]; start = false; }
            msg.Write(body);
            if ((hdr[1] & 0x01) != 0) return (type, first, msg.ToArray());
        }
    }

    bool ReadFull(byte[] b, int n)
    {
        for (int o = 0; o < n;) { int k = net.Read(b, o, n - o); if (k <= 0) return false; o += k; }
        return true;
    }

    void Flush()
    {
        var data = buf.ToArray();
        int max = packetSize - 8, off = 0;
        var outp = new MemoryStream();
        do
        {
            int n = Math.Min(max, data.Length - off);
            bool last = off + n >= data.Length;
            outp.Write(new byte[] { 0x04, (byte)(last ? 1 : 0), (byte)((n + 8) >> 8), (byte)(n + 8), (byte)(spid >> 8), (byte)spid, ++packetId, 0 });
            outp.Write(data, off, n);
            off += n;
        } while (off < data.Length);
        net.Write(outp.ToArray());
        buf.SetLength(0);
    }

    // ---- token writers ----
    void BVarChar(BinaryWriter o, string s) { o.Write((byte)s.Length); o.Write(Encoding.Unicode.GetBytes(s)); }
    void UsVarChar(BinaryWriter o, string s) { o.Write((ushort)s.Length); o.Write(Encoding.Unicode.GetBytes(s)); }

    void Token(byte tok, Action<BinaryWriter> body)
    {
        var ms = new MemoryStream(); var o = new BinaryWriter(ms); body(o);
        w.Write(tok); w.Write((ushort)ms.Length); w.Write(ms.ToArray());
    }

    void EnvChange(byte type, string nv, string ov) => Token(0xE3, o => { o.Write(type); BVarChar(o, nv); BVarChar(o, ov); });
    void EnvChangeBytes(byte type, byte[] nv, byte[] ov) => Token(0xE3, o => { o.Write(type); o.Write((byte)nv.Length); o.Write(nv); o.Write((byte)ov.Length); o.Write(ov); });

    void Done(byte tok, ushort status, ushort cmd, long count)
    {
        if (tranId != 0) status |= DoneInXact;
        w.Write(tok); w.Write(status); w.Write(cmd); w.Write(count);
    }

    void Error(TdsError e)
    {
        string msg = e.Message.Length > 4000 ? e.Message[..4000] : e.Message;
        // The state is always 1, the procedure name empty and the line number 1, so
        // SqlException.Procedure and LineNumber never carry what SQL Server would report.
        Token(0xAA, o => { o.Write(e.Number); o.Write((byte)1); o.Write(e.Class); UsVarChar(o, msg); BVarChar(o, "127.0.0.1"); BVarChar(o, ""); o.Write(1); });
    }

    // ---- PRELOGIN / LOGIN7 ----
    void PreLogin()
    {
        // VERSION, ENCRYPTION = ENCRYPT_NOT_SUP, INSTOPT, THREADID, MARS = off
        var opts = new (byte id, byte[] data)[] { (0, new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }), (3, Array.Empty<byte>()), (4, new byte[] { 0 }) };
        int off = opts.Length * 5 + 1;
        foreach (var (id, d) in opts) { w.Write(id); w.Write((byte)(off >> 8)); w.Write((byte)off); w.Write((byte)(d.Length >> 8)); w.Write((byte)d.Length); off += d.Length; }
        w.Write((byte)0xFF);
        foreach (var (_, d) in opts) w.Write(d);
        Flush();
    }

    void Login(byte[] d)
    {
        string Str(int at) { int off = BitConverter.ToUInt16(d, at), len = BitConverter.ToUInt16(d, at + 2); return Encoding.Unicode.GetString(d, off, len * 2); }
        int requested = BitConverter.ToInt32(d, 8);
        database = Str(68);
        if (database == "") database = "enterprise";
        try
        {
            pg = new NpgsqlConnection(new NpgsqlConnectionStringBuilder(pgBase) { Database = database }.ConnectionString);
            pg.Open();
        }
        catch (Exception e)
        {
            Program.Log($"[{spid}] login to database '{database}' failed: {e.Message}");
            Error(new TdsError(4060, 11, $"Cannot open database \"{database}\" requested by the login. The login failed. ({e.Message})"));
            Done(TokDone, DoneError, 0, 0); Flush();
            return;
        }
        int size = requested >= 512 && requested <= 32767 ? requested : 4096;
        EnvChange(1, database, "master");
        // The client is told the collation is case-insensitive, but all comparing and sorting
        // happens in PostgreSQL under its own collation, which by default tells upper from lower
        // case.
        EnvChangeBytes(7, Collation, Array.Empty<byte>());
        EnvChange(2, "us_english", "");
        EnvChange(4, size.ToString(), "4096");
        Token(0xAD, o => { o.Write((byte)1); o.Write(new byte[] { 0x74, 0, 0, 0x04 }); BVarChar(o, "SQL Server stand-in (PostgreSQL)"); o.Write(new byte[] { 15, 0, 0x07, 0xD0 }); });
        Done(TokDone, 0, 0, 0);
        Flush();
        packetSize = size;
        if (Program.Trace) Program.Log($"[{spid}] login: database {database}, app '{Str(48)}', packet size {size}");
    }

    void ResetSession()
    {
        if (tranId != 0) { try { Exec("ROLLBACK"); } catch { } tranId = 0; }
    }

    // ---- transactions ----
    void TransactionManager(byte[] data)
    {
        var r = new Rd(data); r.SkipAllHeaders();
        int type = r.U16();
        try
        {
            var id = BitConverter.GetBytes(tranId);
            switch (type)
            {
                case 5: // TM_BEGIN_XACT
                    // The isolation level and name that the begin request carries are not read, so
                    // the transaction runs at PostgreSQL's default level whatever IsolationLevel
                    // BeginTransaction was given.
                    Exec("BEGIN"); tranId = Environment.TickCount64 ^ ((long)spid << 40);
                    EnvChangeBytes(8, BitConverter.GetBytes(tranId), Array.Empty<byte>()); break;
                case 7: // TM_COMMIT_XACT
                    Exec("COMMIT"); tranId = 0; EnvChangeBytes(9, Array.Empty<byte>(), id); break;
                case 8: // TM_ROLLBACK_XACT, to a savepoint when named
                    string to = r.More ? r.UStr(r.U8() / 2) : ""; // length in bytes here
                    if (to != "") { Exec($"ROLLBACK TO SAVEPOINT {Quote(to)}"); break; }
                    Exec("ROLLBACK"); tranId = 0; EnvChangeBytes(10, Array.Empty<byte>(), id); break;
                case 9: // TM_SAVE_XACT
                    Exec($"SAVEPOINT {Quote(r.UStr(r.U8() / 2))}"); break;
                default: throw new TdsError(50000, 16, $"Transaction manager request {type} is not supported by the SQL Server stand-in.");
            }
            Done(TokDone, 0, 0, 0);
        }
        catch (Exception e) { Error(Map(e, "transaction")); Done(TokDone, DoneError, 0, 0); }
        Flush();
    }

    void Exec(string sql) { using var c = new NpgsqlCommand(sql, pg); c.ExecuteNonQuery(); }

    // ---- requests ----
    void Batch(string text)
    {
        if (Program.Trace) Program.Log($"[{spid}] batch: {text}");
        Statement(text, new List<(string, string)>(), TokDone, false);
    }

    void Rpc(byte[] data)
    {
        var r = new Rd(data); r.SkipAllHeaders();
        var calls = new List<(string name, List<(string, string)> args)>();
        try
        {
            while (r.More)
            {
                int nl = r.U16();
                // Of the procedures a client may name by number, only sp_executesql is known. Any
                // other becomes "#" followed by its number, and its call then fails in PostgreSQL,
                // where SQL Server would run that system procedure.
                string name = nl == 0xFFFF ? ((int)r.U16() switch { 10 => "sp_executesql", int id => "#" + id }) : r.UStr(nl);
                r.U16(); // option flags
                var args = new List<(string, string)>();
                while (r.More)
                {
                    byte b = r.B[r.P];
                    if (b == 0x80 || b == 0xFF || b == 0xFE) { r.P++; break; }
                    // The status byte is skipped, so an output parameter goes in as a plain input
                    // value and nothing comes back for it, where SQL Server returns its final
                    // value after the call.
                    string pn = r.UStr(r.U8()); r.U8(); // status flags
                    args.Add((pn, ReadValue(r)));
                }
                calls.Add((name, args));
            }
        }
        catch (Exception e)
        {
            Error(new TdsError(50000, 16, "The SQL Server stand-in could not read the RPC request: " + e.Message));
            Done(TokDoneProc, DoneError, CmdExecute, 0); Flush();
            return;
        }
        for (int i = 0; i < calls.Count; i++)
        {
            var (name, args) = calls[i];
            bool more = i < calls.Count - 1;
            if (Program.Trace) Program.Log($"[{spid}] rpc {name}({string.Join(", ", args.Select(a => a.Item1 + "=" + (a.Item2 ?? "NULL")))})");
            if (name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
                Statement(args.Count > 0 ? args[0].Item2 ?? "" : "", args.Skip(2).ToList(), TokDoneProc, more);
            else
                Procedure(name, args, TokDoneProc, more);
        }
        Flush();
    }

    /// <summary>Calls the PostgreSQL function that stands for a stored procedure.</summary>
    void Procedure(string name, List<(string name, string value)> args, byte doneTok, bool more)
    {
        string fn = Regex.Replace(name, @"[\[\]""]", "");
        fn = Regex.Replace(fn, @"^dbo\.", "", RegexOptions.IgnoreCase);
        if (fn.Equals("sp_spaceused", StringComparison.OrdinalIgnoreCase))
        {
            Respond(() => Query("SELECT current_database()::text AS database_name, to_char(pg_database_size(current_database()) / 1048576.0, 'FM999999990.00') || ' MB' AS database_size, '0.00 MB' AS \"unallocated space\"", new()), doneTok, more, name);
            return;
        }
        var sql = new StringBuilder("SELECT * FROM ");
        sql.Append(string.Join(".", fn.Split('.').Select(Quote))).Append('(');
        sql.Append(string.Join(", ", args.Select((a, i) => $"{Quote(a.name.TrimStart('@'))} => ${i + 1}")));
        sql.Append(')');
        Respond(() => Query(sql.ToString(), args.Select(a => a.value).ToList()), doneTok, more, name);
    }

    static string Quote(string id) => "\"" + id.ToLowerInvariant().Replace("\"", "\"\"") + "\"";

    /// <summary>Runs translated text (a batch or an sp_executesql statement).</summary>
    void Statement(string text, List<(string name, string value)> args, byte doneTok, bool more)
    {
        // A text that only names a procedure (optionally after EXEC) runs it without arguments, as SQL Server does.
        var call = Regex.Match(text, @"^\s*(?:exec(?:ute)?\s+)?((?:\[?\w+\]?\.)?\[?\w+\]?)\s*;?\s*$", RegexOptions.IgnoreCase);
        if (call.Success && !Regex.IsMatch(call.Groups[1].Value, @"^(begin|commit|rollback|end|checkpoint|vacuum|analyze|select|show|reset|discard)$", RegexOptions.IgnoreCase))
        {
            Procedure(call.Groups[1].Value, new List<(string, string)>(), doneTok, more);
            return;
        }
        var values = new List<string>();
        string sql;
        try { sql = Translate(text, args, values); }
        catch (Exception e) { Respond(() => throw e, doneTok, more, text); return; }
        if (Program.Trace && sql != text) Program.Log($"[{spid}]   as: {sql}");
        Respond(() => Query(sql, values), doneTok, more, text);
    }

    /// <summary>Small T-SQL to PostgreSQL translation: [ ], dbo., @@version, SERVERPROPERTY, @name -> $n, and the functions above.</summary>
    string Translate(string text, List<(string name, string value)> args, List<string> values)
    {
        var sb = new StringBuilder();
        var index = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
        for (int i = 0; i < text.Length;)
        {
            char c = text[i];
            if (c == '\'' || ((c == 'N' || c == 'n') && i + 1 < text.Length && text[i + 1] == '\'' && (i == 0 || !char.IsLetterOrDigit(text[i - 1]))))
            {
                if (c != '\'') i++;
                int j = i + 1;
                while (j < text.Length && !(text[j] == '\'' && (j + 1 >= text.Length || text[j + 1] != '\''))) j += text[j] == '\'' ? 2 : 1;
                sb.Append(text, i, Math.Min(j + 1, text.Length) - i); i = j + 1; continue;
            }
            if (c == '[' && text.IndexOf(']', i) is int close && close > i)
            {
                // [Name] becomes "name": a reserved word or a name with spaces stays one name, and
                // the lower case matches PostgreSQL's folding of the unquoted names in Database/.
                string id = text[(i + 1)..close];
                if (id.Equals("dbo", StringComparison.OrdinalIgnoreCase) && close + 1 < text.Length && text[close + 1] == '.' && (i == 0 || text[i - 1] != '.')) { i = close + 2; continue; }
                sb.Append(Quote(id)); i = close + 1; continue;
            }
            if (c == '@' && i + 1 < text.Length && text[i + 1] == '@')
            {
                var m = Regex.Match(text[(i + 2)..], @"^\w+");
                if (m.Value.Equals("version", StringComparison.OrdinalIgnoreCase)) { sb.Append("version()"); i += 2 + m.Length; continue; }
                // Any other @@ function, such as @@ROWCOUNT or @@IDENTITY, which SQL Server has,
                // is reported as an error.
                throw new TdsError(50000, 16, $"@@{m.Value} is not supported by the SQL Server stand-in.");
            }
            if (c == '@')
            {
                var m = Regex.Match(text[(i + 1)..], @"^\w+");
                int k = args.FindIndex(a => a.name.TrimStart('@').Equals(m.Value, StringComparison.OrdinalIgnoreCase));
                if (m.Length > 0 && k >= 0)
                {
                    if (!index.TryGetValue(m.Value, out int n)) { values.Add(args[k].value); n = values.Count; index[m.Value] = n; }
                    sb.Append('$').Append(n); i += 1 + m.Length; continue;
                }
                // Only parameters passed with the request are known, so a batch that DECLAREs and
                // uses a local variable fails here, though SQL Server runs it.
                throw new TdsError(137, 15, $"Must declare the scalar variable \"@{m.Value}\".");
            }
            if (char.IsLetter(c) || c == '_')
            {
                int j = i; while (j < text.Length && (char.IsLetterOrDigit(text[j]) || text[j] == '_')) j++;
                string word = text[i..j];
                int k = j; while (k < text.Length && text[k] == ']') k++;
                if (word.Equals("dbo", StringComparison.OrdinalIgnoreCase) && k < text.Length && text[k] == '.' && (i == 0 || text[i - 1] != '.')) { i = k + 1; continue; }
                if (word.Equals("SERVERPROPERTY", StringComparison.OrdinalIgnoreCase)) { sb.Append("stand_in_serverproperty"); i = j; continue; }
                sb.Append(word); i = j; continue;
            }
            sb.Append(c); i++;
        }
        string sql = TopToLimit(DateAdd(ConvertToCast(Regex.Replace(sb.ToString(), @"\bGETDATE\s*\(\s*\)", "LOCALTIMESTAMP", RegexOptions.IgnoreCase))));
        if (sql.Contains("stand_in_serverproperty"))
        {
            string host = Environment.MachineName.Replace("'", "''");
            // ProductVersion and ProductMajorVersion give PostgreSQL's own version numbers, not
            // SQL Server's.
            sql = Regex.Replace(sql, @"stand_in_serverproperty\s*\(([^()]*)\)", m =>
                $"(CASE lower(({m.Groups[1].Value})::text) WHEN 'productversion' THEN current_setting('server_version') " +
                $"WHEN 'productmajorversion' THEN split_part(current_setting('server_version'), '.', 1) WHEN 'productlevel' THEN 'RTM' " +
                $"WHEN 'edition' THEN 'SQL Server stand-in over PostgreSQL' WHEN 'engineedition' THEN '3' " +
                $"WHEN 'machinename' THEN '{host}' WHEN 'servername' THEN '{host}' WHEN 'collation' THEN 'Latin1_General_CI_AS' " +
                $"WHEN 'isclustered' THEN '0' WHEN 'isintegratedsecurityonly' THEN '0' ELSE NULL END)");
        }
        return sql;
    }

    /// <summary>A leading T-SQL SELECT TOP (n) becomes a LIMIT n at the end.</summary>
    static string TopToLimit(string sql)
    {
        var m = Regex.Match(sql, @"^(\s*SELECT\s+)TOP\s*\(?\s*(\d+)\s*\)?\s+", RegexOptions.IgnoreCase);
        return m.Success ? m.Groups[1].Value + sql[m.Length..].TrimEnd().TrimEnd(';') + " LIMIT " + m.Groups[2].Value : sql;
    }

    /// <summary>T-SQL CONVERT(type, expression[, style]) becomes CAST(expression AS type); the style is dropped.</summary>
    static string ConvertToCast(string sql) => RewriteCalls(sql, "CONVERT", a => a.Count < 2 ? null : $"CAST({a[1]} AS {a[0]})");

    /// <summary>T-SQL DATEADD(part, number, date) becomes (date + CAST(number AS integer) * interval '1 part'), for the parts named in full.</summary>
    static string DateAdd(string sql) => RewriteCalls(sql, "DATEADD", a =>
        a.Count == 3 && Regex.IsMatch(a[0], @"^(year|month|week|day|hour|minute|second|millisecond)$", RegexOptions.IgnoreCase) ? $"({a[2]} + CAST({a[1]} AS integer) * interval '1 {a[0]}')" : null);

    /// <summary>Rewrites each call name(a, b, ...) from its top-level arguments; a null rewrite leaves the rest as it is.</summary>
    static string RewriteCalls(string sql, string name, Func<List<string>, string> rewrite)
    {
        for (var m = Regex.Match(sql, $@"\b{name}\s*\(", RegexOptions.IgnoreCase); m.Success; m = Regex.Match(sql, $@"\b{name}\s*\(", RegexOptions.IgnoreCase))
        {
            int start = m.Index + m.Length, depth = 0, end = -1, from = start;
            var args = new List<string>();
            for (int i = start; i < sql.Length && end < 0; i++)
                if (sql[i] == '(') depth++;
                else if (sql[i] == ')') { if (depth == 0) end = i; else depth--; }
                else if (sql[i] == ',' && depth == 0) { args.Add(sql[from..i].Trim()); from = i + 1; }
            if (end < 0) break;
            args.Add(sql[from..end].Trim());
            string call = rewrite(args);
            if (call == null) break;
            sql = $"{sql[..m.Index]}{call}{sql[(end + 1)..]}";
        }
        return sql;
    }

    // ---- running on PostgreSQL ----
    List<Result> Query(string sql, List<string> values)
    {
        using var cmd = new NpgsqlCommand(sql, pg) { CommandTimeout = 0 };
        foreach (var v in values) cmd.Parameters.Add(new NpgsqlParameter { NpgsqlDbType = NpgsqlDbType.Unknown, Value = (object)v ?? DBNull.Value });
        var results = new List<Result>();
        // An ATTENTION from the client (cancel) arrives while PostgreSQL works: cancel the statement.
        var running = cmd.ExecuteReaderAsync();
        while (!((IAsyncResult)running).AsyncWaitHandle.WaitOne(20)) if (net.DataAvailable) { cmd.Cancel(); break; }
        using var rd = running.GetAwaiter().GetResult();
        do
        {
            if (rd.FieldCount > 0) results.Add(ReadResult(rd));
        } while (rd.NextResult());
        rd.Close();
        affected = rd.RecordsAffected;
        return results;
    }

    static Result ReadResult(NpgsqlDataReader rd)
    {
        var res = new Result();
        int n = rd.FieldCount;
        var pgTypes = new string[n];
        for (int i = 0; i < n; i++)
        {
            string name = rd.GetName(i);
            pgTypes[i] = rd.GetDataTypeName(i);
            res.Names.Add(name == "?column?" ? "" : name);
            res.Kinds.Add(KindOf(pgTypes[i], rd.GetFieldType(i)));
            res.Scales.Add(0);
        }
        if (n == 1 && pgTypes[0] == "void") res.IsVoid = true;
        while (rd.Read())
        {
            var row = new object[n];
            for (int i = 0; i < n; i++)
            {
                if (res.IsVoid || rd.IsDBNull(i)) { row[i] = DBNull.Value; continue; }
                row[i] = res.Kinds[i] switch
                {
                    Kind.Date => rd.GetFieldValue<DateTime>(i),
                    Kind.DateTime2 => pgTypes[i].StartsWith("timestamp with") ? rd.GetDateTime(i).ToLocalTime() : rd.GetDateTime(i),
                    Kind.Time => rd.GetFieldValue<TimeSpan>(i),
                    Kind.NVarChar => rd.GetFieldType(i) == typeof(string) ? rd.GetString(i) : Convert.ToString(rd.GetValue(i), CultureInfo.InvariantCulture),
                    _ => rd.GetValue(i),
                };
            }
            res.Rows.Add(row);
        }
        for (int i = 0; i < n; i++)
        {
            if (res.Kinds[i] == Kind.NVarChar && res.Rows.Any(r => r[i] is string s && s.Length > 4000)) res.Kinds[i] = Kind.NVarCharMax;
            if (res.Kinds[i] == Kind.Decimal)
            {
                int scale = 0, whole = 1;
                foreach (var r in res.Rows)
                    if (r[i] is decimal d)
                    {
                        scale = Math.Max(scale, d.Scale);
                        whole = Math.Max(whole, Math.Truncate(Math.Abs(d)).ToString(CultureInfo.InvariantCulture).Length);
                    }
                res.Scales[i] = Math.Min(scale, 38 - whole);
            }
        }
        return res;
    }

    static Kind KindOf(string pgType, Type t)
    {
        if (pgType == "date") return Kind.Date;
        if (pgType.StartsWith("time without") || pgType == "time") return Kind.Time;
        if (pgType.StartsWith("timestamp")) return Kind.DateTime2;
        if (t == typeof(Guid)) return Kind.Guid;
        if (t == typeof(bool)) return Kind.Bit;
        if (t == typeof(byte)) return Kind.Int1;
        if (t == typeof(short)) return Kind.Int2;
        if (t == typeof(int)) return Kind.Int4;
        if (t == typeof(long)) return Kind.Int8;
        if (t == typeof(decimal)) return Kind.Decimal;
        if (t == typeof(float)) return Kind.Flt4;
        if (t == typeof(double)) return Kind.Flt8;
        if (t == typeof(byte[])) return Kind.VarBinaryMax;
        return Kind.NVarChar;
    }

    /// <summary>Runs the work under a savepoint when a transaction is open and writes results or the error.</summary>
    void Respond(Func<List<Result>> work, byte doneTok, bool more, string what)
    {
        bool proc = doneTok == TokDoneProc;
        List<Result> results;
        affected = -1;
        try
        {
            if (tranId != 0) Exec("SAVEPOINT stand_in_request");
            results = work();
            if (tranId != 0) Exec("RELEASE SAVEPOINT stand_in_request");
        }
        catch (Exception e)
        {
            var err = Map(e, what);
            if (tranId != 0) { try { Exec("ROLLBACK TO SAVEPOINT stand_in_request"); } catch { } }
            Error(err);
            Done(doneTok, (ushort)(DoneError | (more ? DoneMore : 0)), proc ? CmdExecute : (ushort)0, 0);
            return;
        }
        bool voidCall = false;
        long mark = buf.Length;
        try
        {
            foreach (var r in results)
            {
                if (r.IsVoid) { voidCall = true; continue; }
                WriteResult(r);
                Done(proc ? TokDoneInProc : TokDone, DoneMore | DoneCount, CmdSelect, r.Rows.Count);
            }
        }
        catch (Exception e)
        {
            buf.SetLength(mark);
            Error(Map(e, what));
            Done(doneTok, (ushort)(DoneError | (more ? DoneMore : 0)), proc ? CmdExecute : (ushort)0, 0);
            return;
        }
        if (proc)
        {
            if (voidCall) Done(TokDoneInProc, DoneMore | DoneCount, CmdInsert, 1);
            else if (results.Count == 0 && affected >= 0) Done(TokDoneInProc, DoneMore | DoneCount, CmdInsert, affected);
            // The return status is always 0, where SQL Server sends the value given by the
            // procedure's RETURN statement.
            w.Write((byte)0x79); w.Write(0); // RETURNSTATUS 0
            Done(TokDoneProc, more ? DoneMore : (ushort)0, CmdExecute, 0);
        }
        else if (results.Count == 0 && affected >= 0) Done(TokDone, (ushort)(DoneCount | (more ? DoneMore : 0)), CmdInsert, affected);
        else Done(TokDone, more ? DoneMore : (ushort)0, 0, 0);
    }

    TdsError Map(Exception e, string what)
    {
        if (e is TdsError t) return t;
        if (e is PostgresException p)
        {
            Program.Log($"[{spid}] {what}: {p.SqlState} {p.MessageText}{(p.Detail != null ? " / " + p.Detail : "")}{(p.Where != null ? " / " + p.Where : "")}");
            string obj = $"{p.SchemaName ?? "dbo"}.{p.TableName}";
            switch (p.SqlState)
            {
                // A unique violation always gets 2627 with the words UNIQUE KEY. SQL Server
                // reports 2601 for a duplicate against a unique index and names a PRIMARY KEY
                // constraint as such.
                case "23505":
                    var key = Regex.Match(p.Detail ?? "", @"=\((.*)\) already exists");
                    return new TdsError(2627, 14, $"Violation of UNIQUE KEY constraint '{p.ConstraintName}'. Cannot insert duplicate key in object '{obj}'. The duplicate key value is ({(key.Success ? key.Groups[1].Value : "")}).");
                // An UPDATE that breaks a foreign key, check or not-null rule is reported as an
                // INSERT here, whereas SQL Server names the statement that failed.
                case "23503":
                    bool delete = p.MessageText.StartsWith("update or delete");
                    return new TdsError(547, 16, delete
                        ? $"The DELETE statement conflicted with the REFERENCE constraint \"{p.ConstraintName}\". The conflict occurred in database \"{database}\", table \"{obj}\"."
                        : $"The INSERT statement conflicted with the FOREIGN KEY constraint \"{p.ConstraintName}\". The conflict occurred in database \"{database}\", table \"{obj}\".");
                case "23514":
                    return new TdsError(547, 16, $"The INSERT statement conflicted with the CHECK constraint \"{p.ConstraintName}\". The conflict occurred in database \"{database}\", table \"{obj}\".");
                case "23502":
                    return new TdsError(515, 16, $"Cannot insert the value NULL into column '{p.ColumnName}', table '{database}.{obj}'; column does not allow nulls. INSERT fails.");
                default:
                    return new TdsError(50000, 16, p.MessageText);
            }
        }
        Program.Log($"[{spid}] {what}: {e}");
        return new TdsError(50000, 16, e.Message);
    }

    // ---- result sets ----
    void WriteResult(Result r)
    {
        int n = r.Names.Count;
        w.Write((byte)0x81); w.Write((ushort)n);
        for (int i = 0; i < n; i++)
        {
            // Every column is flagged nullable, so the client sees each column as allowing nulls
            // whatever PostgreSQL's definition says.
            w.Write(0u); w.Write((ushort)0x0001); // user type, flags: nullable
            switch (r.Kinds[i])
            {
                case Kind.Guid: w.Write((byte)0x24); w.Write((byte)16); break;
                case Kind.Bit: w.Write((byte)0x68); w.Write((byte)1); break;
                case Kind.Int1: w.Write((byte)0x26); w.Write((byte)1); break;
                case Kind.Int2: w.Write((byte)0x26); w.Write((byte)2); break;
                case Kind.Int4: w.Write((byte)0x26); w.Write((byte)4); break;
                case Kind.Int8: w.Write((byte)0x26); w.Write((byte)8); break;
                // Every decimal column is described as precision 38 with the largest scale found
                // in its rows, not with the declared precision and scale SQL Server would send.
                case Kind.Decimal: w.Write((byte)0x6A); w.Write((byte)17); w.Write((byte)38); w.Write((byte)r.Scales[i]); break;
                case Kind.Flt4: w.Write((byte)0x6D); w.Write((byte)4); break;
                case Kind.Flt8: w.Write((byte)0x6D); w.Write((byte)8); break;
                case Kind.DateTime2: w.Write((byte)0x2A); w.Write((byte)7); break;
                case Kind.Date: w.Write((byte)0x28); break;
                case Kind.Time: w.Write((byte)0x29); w.Write((byte)7); break;
                case Kind.NVarChar: w.Write((byte)0xE7); w.Write((ushort)8000); w.Write(Collation); break;
                case Kind.NVarCharMax: w.Write((byte)0xE7); w.Write((ushort)0xFFFF); w.Write(Collation); break;
                case Kind.VarBinaryMax: w.Write((byte)0xA5); w.Write((ushort)0xFFFF); break;
            }
            BVarChar(w, r.Names[i]);
        }
        foreach (var row in r.Rows)
        {
            w.Write((byte)0xD1);
            for (int i = 0; i < n; i++) WriteValue(r.Kinds[i], r.Scales[i], row[i]);
        }
    }

    void WriteValue(Kind k, int scale, object v)
    {
        bool isNull = v is DBNull || v == null;
        switch (k)
        {
            case Kind.NVarChar:
                if (isNull) { w.Write((ushort)0xFFFF); return; }
                var sb = Encoding.Unicode.GetBytes((string)v); w.Write((ushort)sb.Length); w.Write(sb); return;
            case Kind.NVarCharMax: Plp(isNull ? null : Encoding.Unicode.GetBytes((string)v)); return;
            case Kind.VarBinaryMax: Plp(isNull ? null : (byte[])v); return;
        }
        if (isNull) { w.Write((byte)0); return; }
        switch (k)
        {
            case Kind.Guid: w.Write((byte)16); w.Write(((Guid)v).ToByteArray()); break;
            case Kind.Bit: w.Write((byte)1); w.Write((byte)((bool)v ? 1 : 0)); break;
            case Kind.Int1: w.Write((byte)1); w.Write(Convert.ToByte(v)); break;
            case Kind.Int2: w.Write((byte)2); w.Write(Convert.ToInt16(v)); break;
            case Kind.Int4: w.Write((byte)4); w.Write(Convert.ToInt32(v)); break;
            case Kind.Int8: w.Write((byte)8); w.Write(Convert.ToInt64(v)); break;
            case Kind.Flt4: w.Write((byte)4); w.Write(Convert.ToSingle(v)); break;
            case Kind.Flt8: w.Write((byte)8); w.Write(Convert.ToDouble(v)); break;
            case Kind.Decimal:
                {
                    decimal d = Math.Round((decimal)v, Math.Min(scale, 28));
                    var mag = BigInteger.Parse(Math.Abs(d).ToString("F" + scale, CultureInfo.InvariantCulture).Replace(".", ""));
                    var bytes = mag.ToByteArray(isUnsigned: true);
                    w.Write((byte)17); w.Write((byte)(d < 0 ? 0 : 1));
                    w.Write(bytes); w.Write(new byte[16 - bytes.Length]);
                    break;
                }
            case Kind.DateTime2:
                {
                    var dt = (DateTime)v;
                    w.Write((byte)8); Int(dt.TimeOfDay.Ticks, 5); Int(dt.Date.Ticks / TimeSpan.TicksPerDay, 3);
                    break;
                }
            case Kind.Date: w.Write((byte)3); Int(((DateTime)v).Date.Ticks / TimeSpan.TicksPerDay, 3); break;
            case Kind.Time: w.Write((byte)5); Int(((TimeSpan)v).Ticks, 5); break;
        }
    }

    void Int(long v, int bytes) { for (int i = 0; i < bytes; i++) w.Write((byte)(v >> (8 * i))); }

    void Plp(byte[] data)
    {
        if (data == null) { w.Write(ulong.MaxValue); return; }
        w.Write((ulong)data.Length);
        if (data.Length > 0) { w.Write(data.Length); w.Write(data); }
        w.Write(0);
    }

    // ---- RPC parameter values, as text for PostgreSQL (null for NULL) ----
    static string ReadValue(Rd r)
    {
        var inv = CultureInfo.InvariantCulture;
        byte t = r.U8();
        switch (t)
        {
            case 0x1F: return null;
            case 0x30: return r.U8().ToString(inv);
            case 0x32: return r.U8() != 0 ? "1" : "0";
            case 0x34: return ((short)r.U16()).ToString(inv);
            case 0x38: return r.I32().ToString(inv);
            case 0x7F: return r.I64().ToString(inv);
            case 0x3B: return BitConverter.ToSingle(r.Bytes(4)).ToString("R", inv);
            case 0x3E: return BitConverter.ToDouble(r.Bytes(8)).ToString("R", inv);
            case 0x3C: case 0x7A: case 0x3D: case 0x3A:
                return Fixed(t, r, t == 0x3C || t == 0x3D ? 8 : 4);
            case 0x24: case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F:
                {
                    r.U8(); int n = r.U8();
                    if (n == 0) return null;
                    if (t == 0x24) return new Guid(r.Bytes(16)).ToString();
                    if (t == 0x68) return r.U8() != 0 ? "1" : "0"; // bit as 1/0 fits PostgreSQL boolean and integer alike
                    if (t == 0x26) return n switch { 1 => r.U8().ToString(inv), 2 => ((short)r.U16()).ToString(inv), 4 => r.I32().ToString(inv), _ => r.I64().ToString(inv) };
                    if (t == 0x6D) return n == 4 ? BitConverter.ToSingle(r.Bytes(4)).ToString("R", inv) : BitConverter.ToDouble(r.Bytes(8)).ToString("R", inv);
                    return Fixed(t == 0x6E ? (byte)(n == 8 ? 0x3C : 0x7A) : (byte)(n == 8 ? 0x3D : 0x3A), r, n);
                }
            case 0x6A: case 0x6C:
                {
                    r.U8(); r.U8(); int scale = r.U8(); int n = r.U8();
                    if (n == 0) return null;
                    bool neg = r.U8() == 0;
                    string digits = new BigInteger(r.Bytes(n - 1), isUnsigned: true).ToString(inv).PadLeft(scale + 1, '0');
                    return (neg ? "-" : "") + (scale == 0 ? digits : digits[..^scale] + "." + digits[^scale..]);
                }
            case 0x28:
                {
                    int n = r.U8(); if (n == 0) return null;
                    return Day(r).ToString("yyyy-MM-dd", inv);
                }
            case 0x29: case 0x2A: case 0x2B:
                {
                    int scale = r.U8(), n = r.U8(); if (n == 0) return null;
                    int tb = n - (t == 0x29 ? 0 : 3) - (t == 0x2B ? 2 : 0);
                    long units = 0; for (int i = 0; i < tb; i++) units |= (long)r.U8() << (8 * i);
                    var time = TimeSpan.FromTicks(units * (long)Math.Pow(10, 7 - scale));
                    if (t == 0x29) return time.ToString("c", inv);
                    var dt = Day(r) + time;
                    if (t == 0x2A) return dt.ToString("yyyy-MM-dd HH:mm:ss.fffffff", inv);
                    var off = TimeSpan.FromMinutes((short)r.U16());
                    return new DateTimeOffset(dt + off, off).ToString("yyyy-MM-dd HH:mm:ss.fffffffzzz", inv);
                }
            case 0xE7: case 0xEF: case 0xA7: case 0xAF: case 0xA5: case 0xAD:
                {
                    int max = r.U16();
                    if (t != 0xA5 && t != 0xAD) r.Bytes(5);
                    byte[] b;
                    if (max == 0xFFFF) b = ReadPlp(r);
                    else { int n = r.U16(); b = n == 0xFFFF ? null : r.Bytes(n); }
                    return Text(t, b);
                }
            case 0x23: case 0x63: case 0x22:
                {
                    r.I32(); if (t != 0x22) r.Bytes(5);
                    int n = r.I32();
                    return n == -1 ? null : Text(t, r.Bytes(n));
                }
            case 0xF1:
                {
                    if (r.U8() == 1) { r.UStr(r.U8()); r.UStr(r.U8()); r.UStr(r.U16()); }
                    var b = ReadPlp(r);
                    return b == null ? null : Encoding.Unicode.GetString(b).TrimStart('\uFEFF');
                }
            // Table-valued, sql_variant and user-defined type parameters, which SQL Server
            // accepts, end up here, and the whole RPC request then fails to read.
            default: throw new NotSupportedException($"parameter type 0x{t:X2}");
        }
    }

    static DateTime Day(Rd r) => new DateTime(1, 1, 1).AddDays(r.U8() | r.U8() << 8 | r.U8() << 16);

    static string Fixed(byte t, Rd r, int n)
    {
        var inv = CultureInfo.InvariantCulture;
        switch (t)
        {
            case 0x3C: { long hi = r.I32(); long lo = r.U32(); return ((hi << 32 | lo) / 10000m).ToString(inv); }
            case 0x7A: return (r.I32() / 10000m).ToString(inv);
            case 0x3D:
                {
                    int days = r.I32(); uint ticks = r.U32();
                    var dt = new DateTime(1900, 1, 1).AddDays(days).AddMilliseconds((int)(ticks * 10.0 / 3.0 + 0.5));
                    return dt.ToString("yyyy-MM-dd HH:mm:ss.fff", inv);
                }
            default: { int days = r.U16(), mins = r.U16(); return new DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins).ToString("yyyy-MM-dd HH:mm:ss", inv); }
        }
    }

    static string Text(byte t, byte[] b)
    {
        if (b == null) return null;
        if (t == 0xA5 || t == 0xAD || t == 0x22) return "\\x" + Convert.ToHexString(b);
        // Non-Unicode text is read as Latin-1 whatever collation came with it, where SQL Server
        // decodes it by that collation's code page.
        return t == 0xE7 || t == 0xEF || t == 0x63 ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b);
    }

    static byte[] ReadPlp(Rd r)
    {
        ulong total = (ulong)r.I64();
        if (total == ulong.MaxValue) return null;
        var ms = new MemoryStream();
        for (int n; (n = r.I32()) != 0;) ms.Write(r.Bytes(n));
        return ms.ToArray();
    }
}
