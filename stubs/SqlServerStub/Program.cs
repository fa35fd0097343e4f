// Stand-in for the company's SQL Server. A small TDS 7.4 server, written from the public MS-TDS
// documentation, that answers System.Data.SqlClient on 127.0.0.1: PRELOGIN (no encryption), LOGIN7
// (its Initial Catalog picks the database), SQL batches and RPC sp_executesql calls with NVARCHAR parameters.
// Every statement is handed on to SQLite, one file per catalog (DIR/CATALOG.db). Result columns carry
// the types SQL Server gives for their declared types; SQLite errors come back as SQL Server errors.
// Usage: SqlServerStub --data DIR --port 14330 [--load CATALOG=FILE.sql ...]
using System.Data.SqlTypes;
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

string data = ".", port = "14330";
var loads = new List<string>();
for (int i = 0; i + 1 < args.Length; i += 2)
{
    if (args[i] == "--data") data = args[i + 1];
    else if (args[i] == "--port") port = args[i + 1];
    else if (args[i] == "--load") loads.Add(args[i + 1]);
}
Directory.CreateDirectory(data);
foreach (var load in loads)
{
    int eq = load.IndexOf('=');
    using var db = Tds.Open(data, load[..eq]);
    using var cmd = db.CreateCommand();
    cmd.CommandText = Tds.ToSqlite(File.ReadAllText(load[(eq + 1)..]));
    cmd.ExecuteNonQuery();
}
var listener = new TcpListener(IPAddress.Loopback, int.Parse(port));
listener.Start();
Console.WriteLine($"SQL Server stand-in on 127.0.0.1,{port}, catalogs in {Path.GetFullPath(data)}");
while (true)
{
    var client = listener.AcceptTcpClient();
    new Thread(() => new Tds(client, data).Serve()) { IsBackground = true }.Start();
}

enum Kind { Int, Dec, Date, Str }

record Col(string Name, Kind Kind, int Size = 0, int Prec = 0, int Scale = 0);

class Tds(TcpClient client, string dir)
{
    static readonly byte[] Collation = [0x09, 0x04, 0xD0, 0x00, 0x34]; // Latin1_General, case-insensitive
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    readonly NetworkStream net = client.GetStream();
    readonly MemoryStream ms = new();
    BinaryWriter w;
    SqliteConnection db;
    byte packetId;

    public static SqliteConnection Open(string dir, string catalog)
    {
        var db = new SqliteConnection("Data Source=" + Path.Combine(dir, catalog + ".db"));
        db.Open();
        // T-SQL functions SQLite lacks (isnull becomes SQLite's ifnull, see ToSqlite).
        db.CreateFunction("len", (string s) => s?.TrimEnd(' ').Length);
        db.CreateFunction("charindex", (string find, string s) => s == null || find == null ? null : (int?)s.IndexOf(find, StringComparison.OrdinalIgnoreCase) + 1);
        return db;
    }

    // ISNULL is a keyword in SQLite, so T-SQL's isnull(a, b) is run as ifnull(a, b). Text columns a CREATE TABLE
    // declares compare case-insensitively, as under SQL Server's default collation.
    public static string ToSqlite(string sql)
    {
        sql = Regex.Replace(sql, @"\bisnull(?=\s*\()", "ifnull", RegexOptions.IgnoreCase);
        if (!Regex.IsMatch(sql, @"\bcreate\s+table\b", RegexOptions.IgnoreCase)) return sql;
        return Regex.Replace(sql, @"\b(n?(var)?char|n?text)\b(\s*\(\s*(\d+|max)\s*\))?", "$0 COLLATE NOCASE", RegexOptions.IgnoreCase);
    }

    public void Serve()
    {
        w = new BinaryWriter(ms, Encoding.Unicode);
        try
        {
            while (true)
            {
                var (type, msg) = ReadMessage();
                ms.SetLength(0);
                // Only PRELOGIN, LOGIN7, SQL batch, RPC and attention are handled. Any other
                // request, such as the transaction manager request SqlClient sends for
                // BeginTransaction, gets error 50000 here, where SQL Server would carry it out.
                if (type == 0x12) Prelogin();
                else if (type == 0x10) Login(msg);
                else if (type == 0x01) Run(Encoding.Unicode.GetString(msg, Headers(msg), msg.Length - Headers(msg)), [], false);
                else if (type == 0x03) Rpc(msg);
                else if (type == 0x06) Done(0xFD, 0x20, 0, 0);
                else { Error($"Request type {type} is not supported."); Done(0xFD, 0x02, 0, 0); }
                Send();
            }
        }
        catch (Exception e) when (e is IOException or EndOfStreamException) { }
        finally { db?.Dispose(); client.Dispose(); }
    }

    (byte, byte[]) ReadMessage()
    {
        var body = new MemoryStream();
        var head = new byte[8];
        do
        {
            net.ReadExactly(head);
            var part = new byte[(head[2] << 8 | head[3]) - 8];
            net.ReadExactly(part);
            body.Write(part);
        } while ((head[1] & 1) == 0);
        return (head[0], body.ToArray());
    }

    void Send()
    {
        var all = ms.ToArray();
        for (int at = 0; at < all.Length || at == 0; at += 4088)
        {
            int n = Math.Min(4088, all.Length - at);
            bool last = at + n >= all.Length;
            net.Write([4, (byte)(last ? 1 : 0), (byte)((n + 8) >> 8), (byte)(n + 8), 0, 0, packetId++, 0]);
            net.Write(all, at, n);
            if (last) break;
        }
    }

    static int Headers(byte[] msg) => BitConverter.ToInt32(msg, 0); // ALL_HEADERS (transaction descriptor) is skipped

    void Prelogin()
    {
        // Options VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS, then their data.
        w.Write([0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, 0xFF]);
        w.Write([15, 0, 0x07, 0xD0, 0, 0, 2, 0, 0]);
    }

    void Login(byte[] msg)
    {
        // Only Initial Catalog is read: user name and password are ignored and every login
        // succeeds, whereas SQL Server checks them. An empty catalog means master here, while SQL
        // Server uses the login's default database.
        string catalog = Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, 68), BitConverter.ToUInt16(msg, 70) * 2);
        if (catalog == "") catalog = "master";
        // A catalog with no file becomes a new empty SQLite database, where SQL Server refuses a
        // login to an unknown database.
        db = Open(dir, catalog);
        EnvChange(1, catalog, "master");
        w.Write((byte)0xE3); w.Write((ushort)8); w.Write((byte)7); w.Write((byte)5); w.Write(Collation); w.Write((byte)0);
        // The packet size is always reported as 4096, and Send splits replies to fit it, whatever
        // the client asked for; SQL Server grants the requested size.
        EnvChange(4, "4096", "4096");
        const string prog = "Microsoft SQL Server";
        w.Write((byte)0xAD); w.Write((ushort)(10 + prog.Length * 2)); w.Write((byte)1);
        w.Write([0x74, 0, 0, 4]); BVarChar(prog); w.Write([15, 0, 0x07, 0xD0]);
        Done(0xFD, 0, 0, 0);
    }

    void Rpc(byte[] msg)
    {
        int p = Headers(msg);
        int nameLen = BitConverter.ToUInt16(msg, p); p += 2;
        string proc = nameLen == 0xFFFF ? (BitConverter.ToUInt16(msg, p) == 10 ? "sp_executesql" : "#" + BitConverter.ToUInt16(msg, p)) : Encoding.Unicode.GetString(msg, p, nameLen * 2);
        p += (nameLen == 0xFFFF ? 2 : nameLen * 2) + 2; // name or id, option flags
        var prms = new List<(string, object)>();
        try
        {
            while (p < msg.Length && msg[p] != 0x80 && msg[p] != 0xFF)
            {
                int n = msg[p++];
                string name = Encoding.Unicode.GetString(msg, p, n * 2);
                p += n * 2 + 1; // name, status flags
                prms.Add((name, ReadValue(msg, ref p)));
            }
            // Only sp_executesql runs. Any other procedure name or id gets this error, where SQL
            // Server would run the procedure.
            if (!proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase)) throw new InvalidOperationException($"Could not find stored procedure '{proc}'.");
        }
        catch (Exception e)
        {
            Error(e.Message); w.Write((byte)0x79); w.Write(0); Done(0xFE, 0x02, 0, 0);
            return;
        }
        // Skip(2) drops the statement and the parameter declaration list, so declared types are
        // ignored and every value is bound as text or null, where SQL Server converts each to its
        // declared type.
        Run((string)prms[0].Item2, prms.Skip(2), true);
    }

    // One NVARCHAR parameter's TYPE_INFO and value (the only type the callers send), as the text SQLite binds.
    static object ReadValue(byte[] m, ref int p)
    {
        byte t = m[p++];
        // SQL Server accepts every parameter type, not only NVARCHAR.
        if (t != 0xE7) throw new NotSupportedException($"Parameter type 0x{t:X2} is not supported.");
        p += 7; // max length, collation
        int n = BitConverter.ToUInt16(m, p);
        p += 2;
        if (n == 0xFFFF) return DBNull.Value;
        p += n;
        return Encoding.Unicode.GetString(m, p - n, n);
    }

    void Run(string sql, IEnumerable<(string, object)> prms, bool rpc)
    {
        long mark = ms.Length;
        try
        {
            using var cmd = db.CreateCommand();
            cmd.CommandText = ToSqlite(sql);
            foreach (var (name, value) in prms) cmd.Parameters.AddWithValue(name, value);
            var declared = Declared();
            var lists = SelectLists(sql);
            int set = 0;
            using var rd = cmd.ExecuteReader();
            do
            {
                if (rd.FieldCount == 0) continue;
                var rows = new List<object[]>();
                while (rd.Read()) { var row = new object[rd.FieldCount]; rd.GetValues(row); rows.Add(row); }
                var schema = rd.GetSchemaTable().Rows;
                var items = set < lists.Count && lists[set].Count == rd.FieldCount ? lists[set] : null;
                set++;
                var cols = new List<Col>();
                for (int i = 0; i < rd.FieldCount; i++)
                {
                    string baseCol = schema[i]["BaseColumnName"] as string, baseTable = schema[i]["BaseTableName"] as string;
                    var isnull = items == null ? Match.Empty : Regex.Match(items[i], @"^\s*isnull\s*\(\s*(?:\w+\.)?\[?(\w+)\]?\s*,", RegexOptions.IgnoreCase);
                    string decl = !string.IsNullOrEmpty(baseCol) ? declared.GetValueOrDefault(baseTable + "." + baseCol)
                                : isnull.Success ? declared.GetValueOrDefault(isnull.Groups[1].Value) : null;
                    cols.Add(decl != null ? FromDeclared(rd.GetName(i), decl) : FromValues(rd.GetName(i), rows, i));
                }
                var values = rows.Select(r => cols.Select((c, i) => Convert(c, r[i])).ToArray()).ToList();
                // Text columns go out as nvarchar(4000) or nvarchar(max) depending on the values
                // returned, not with the declared length SQL Server sends.
                for (int i = 0; i < cols.Count; i++) // text over 8000 bytes goes as nvarchar(max)
                    if (cols[i].Kind is Kind.Str)
                        cols[i] = cols[i] with { Size = values.Any(r => (r[i] as string)?.Length > 4000) ? 0xFFFF : 8000 };
                Columns(cols);
                foreach (var row in values) Row(cols, row);
                Done(rpc ? (byte)0xFF : (byte)0xFD, 0x11, 0xC1, rows.Count);
            } while (rd.NextResult());
            if (rpc) { w.Write((byte)0x79); w.Write(0); }
            Done(rpc ? (byte)0xFE : (byte)0xFD, (ushort)(rd.RecordsAffected >= 0 ? 0x10 : 0), 0, Math.Max(0, rd.RecordsAffected));
        }
        catch (Exception e)
        {
            // Output already written for earlier result sets of the batch is dropped, so the
            // client sees only the error; SQL Server has already sent those result sets.
            ms.SetLength(mark);
            Error(e.Message);
            if (rpc) { w.Write((byte)0x79); w.Write(0); }
            Done(rpc ? (byte)0xFE : (byte)0xFD, 0x02, 0, 0);
        }
    }

    // Declared type of every column in the catalog, by "table.column" and by "column".
    Dictionary<string, string> Declared()
    {
        var types = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        using var cmd = db.CreateCommand();
        cmd.CommandText = "SELECT m.name, p.name, p.type FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type = 'table'";
        using var rd = cmd.ExecuteReader();
        while (rd.Read())
        {
            types[rd.GetString(0) + "." + rd.GetString(1)] = rd.GetString(2);
            types.TryAdd(rd.GetString(1), rd.GetString(2));
        }
        return types;
    }

    // The items of each top-level SELECT list in the batch, in order (to type isnull(column, default)).
    static List<List<string>> SelectLists(string sql)
    {
        var lists = new List<List<string>>();
        List<string> cur = null;
        int depth = 0, start = 0;
        for (int i = 0; i < sql.Length; i++)
        {
            char c = sql[i];
            if (c == '\'') { i = sql.IndexOf('\'', i + 1); if (i < 0) break; }
            else if (c == '(') depth++;
            else if (c == ')') depth--;
            else if (depth == 0 && cur == null && IsWord(sql, i, "select")) { cur = []; start = i + 6; }
            else if (depth == 0 && cur != null && (c == ',' || IsWord(sql, i, "from")))
            {
                cur.Add(sql[start..i]);
                start = i + 1;
                if (c != ',') { lists.Add(cur); cur = null; }
            }
        }
        if (cur != null) { cur.Add(sql[start..]); lists.Add(cur); }
        return lists;
    }

    static bool IsWord(string s, int i, string word) =>
        string.Compare(s, i, word, 0, word.Length, StringComparison.OrdinalIgnoreCase) == 0
        && (i == 0 || !char.IsLetterOrDigit(s[i - 1]) && s[i - 1] != '_')
        && (i + word.Length == s.Length || !char.IsLetterOrDigit(s[i + word.Length]) && s[i + word.Length] != '_');

    static Col FromDeclared(string name, string decl)
    {
        var m = Regex.Match(decl.ToLowerInvariant(), @"^\s*(\w+)\s*(?:\(\s*(\d+)\s*(?:,\s*(\d+))?)?");
        int a = m.Groups[2].Success ? int.Parse(m.Groups[2].Value) : 18, b = m.Groups[3].Success ? int.Parse(m.Groups[3].Value) : 0;
        return m.Groups[1].Value switch
        {
            "int" => new(name, Kind.Int, 4),
            "decimal" => new(name, Kind.Dec, 0, a, b),
            "datetime" => new(name, Kind.Date, 8),
            _ => new(name, Kind.Str),
        };
    }

    // An expression column: typed from the values SQLite gave.
    static Col FromValues(string name, List<object[]> rows, int i)
    {
        // SQL Server types an expression from the expression itself, but here the type comes from
        // the returned values, so the same query can give different column types for different
        // data.
        var values = rows.Select(r => r[i]).Where(v => v is not DBNull).ToList();
        if (values.Any(v => v is string)) return new(name, Kind.Str);
        if (values.Any(v => v is double))
            return new(name, Kind.Dec, 0, 38, values.Max(v => Math.Min(10, decimal.GetBits(System.Convert.ToDecimal(v))[3] >> 16 & 0xFF)));
        return new(name, Kind.Int, values.All(v => (long)v is >= int.MinValue and <= int.MaxValue) ? 4 : 8);
    }

    // A SQLite value as the column's type; '' converts to 0 and 1900-01-01 as in T-SQL.
    static object Convert(Col c, object v)
    {
        if (v is DBNull) return null;
        bool blank = v is string s && s.Trim() == "";
        return c.Kind switch
        {
            Kind.Int => blank ? 0L : System.Convert.ToInt64(v, Inv),
            Kind.Dec => SqlDecimal.ConvertToPrecScale(new SqlDecimal(System.Convert.ToDecimal(v, Inv)), c.Prec, c.Scale),
            Kind.Date => blank ? new DateTime(1900, 1, 1) : v is string t ? DateTime.Parse(t, Inv) : System.Convert.ToDateTime(v, Inv),
            _ => System.Convert.ToString(v, Inv),
        };
    }

    static int DecLength(int prec) => prec <= 9 ? 5 : prec <= 19 ? 9 : prec <= 28 ? 13 : 17;

    void Columns(List<Col> cols)
    {
        w.Write((byte)0x81); w.Write((ushort)cols.Count);
        foreach (var c in cols)
        {
            w.Write(0u); w.Write((ushort)1); // user type, flags: nullable
            switch (c.Kind)
            {
                case Kind.Int: w.Write([0x26, (byte)c.Size]); break;
                case Kind.Date: w.Write([0x6F, 8]); break;
                case Kind.Dec: w.Write([0x6A, (byte)DecLength(c.Prec), (byte)c.Prec, (byte)c.Scale]); break;
                default: w.Write((byte)0xE7); w.Write((ushort)c.Size); w.Write(Collation); break;
            }
            BVarChar(c.Name);
        }
    }

    void Row(List<Col> cols, object[] row)
    {
        w.Write((byte)0xD1);
        for (int i = 0; i < cols.Count; i++)
        {
            var (c, v) = (cols[i], row[i]);
            if (v == null)
            {
                if (c.Size == 0xFFFF) w.Write(ulong.MaxValue); else if (c.Kind is Kind.Str) w.Write((ushort)0xFFFF); else w.Write((byte)0);
                continue;
            }
            switch (c.Kind)
            {
                case Kind.Int:
                    w.Write((byte)c.Size);
                    long n = (long)v;
                    if (c.Size == 4) w.Write((int)n); else w.Write(n);
                    break;
                case Kind.Date:
                    var d = (DateTime)v;
                    w.Write((byte)8); w.Write((d.Date - new DateTime(1900, 1, 1)).Days); w.Write((uint)(d.TimeOfDay.Ticks * 3 / 100000));
                    break;
                case Kind.Dec:
                    var dec = (SqlDecimal)v;
                    int len = DecLength(c.Prec);
                    w.Write((byte)len); w.Write((byte)(dec.IsPositive ? 1 : 0));
                    foreach (int part in dec.Data.Take((len - 1) / 4)) w.Write(part);
                    break;
                default:
                    var bytes = Encoding.Unicode.GetBytes((string)v);
                    if (c.Size != 0xFFFF) { w.Write((ushort)bytes.Length); w.Write(bytes); break; }
                    w.Write((ulong)bytes.Length); // PLP: total length, one chunk, terminator
                    if (bytes.Length > 0) { w.Write(bytes.Length); w.Write(bytes); }
                    w.Write(0);
                    break;
            }
        }
    }

    void BVarChar(string s) { w.Write((byte)s.Length); w.Write(Encoding.Unicode.GetBytes(s)); }

    void EnvChange(byte type, string now, string old)
    {
        w.Write((byte)0xE3); w.Write((ushort)(3 + (now.Length + old.Length) * 2)); w.Write(type);
        BVarChar(now); BVarChar(old);
    }

    void Error(string text)
    {
        const string server = "SqlServerStub";
        w.Write((byte)0xAA); w.Write((ushort)(14 + (text.Length + server.Length) * 2));
        // Every error is number 50000, state 1, severity 16, whereas SQL Server sends each error's
        // own number.
        w.Write(50000); w.Write((byte)1); w.Write((byte)16);
        w.Write((ushort)text.Length); w.Write(Encoding.Unicode.GetBytes(text));
        BVarChar(server); BVarChar(""); w.Write(1);
    }

    void Done(byte token, ushort status, ushort command, long count)
    {
        w.Write(token); w.Write(status); w.Write(command); w.Write(count);
    }
}
