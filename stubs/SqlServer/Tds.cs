// SQL Server stand-in: the TDS side (packets, PRELOGIN, LOGIN7, SQL batches, RPC, transaction requests,
// result tokens). See shared notes on what Mono's SqlClient sends; the statements themselves run in Engine.
using System.Globalization;
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServer;

enum Ty { Int, BigInt, SmallInt, TinyInt, Bit, Decimal, Money, Float, NVarChar, VarBinary, DateTime, Time, Guid }

sealed class ColType
{
    public Ty T; public byte P = 38, S;
    public ColType(Ty t, byte s = 0) { T = t; S = s; }
    public static readonly ColType Int = new(Ty.Int), BigInt = new(Ty.BigInt), Bit = new(Ty.Bit), Float = new(Ty.Float),
        NVarChar = new(Ty.NVarChar), VarBinary = new(Ty.VarBinary), DateTime = new(Ty.DateTime), Guid = new(Ty.Guid),
        Money = new(Ty.Money);

    // The SQL Server type a declared column or variable type names (null when it names none).
    public static ColType FromDecl(string decl)
    {
        if (string.IsNullOrEmpty(decl)) return null;
        string d = decl.ToLowerInvariant();
        if (d.Contains("bigint")) return BigInt;
        if (d.Contains("smallint")) return new ColType(Ty.SmallInt);
        if (d.Contains("tinyint")) return new ColType(Ty.TinyInt);
        if (d.Contains("int")) return Int;
        if (d.StartsWith("bit")) return Bit;
        if (d.Contains("money")) return Money;
        if (d.StartsWith("decimal") || d.StartsWith("numeric"))
        {
            var m = System.Text.RegularExpressions.Regex.Match(d, @"\(\s*\d+\s*,\s*(\d+)\s*\)");
            return new ColType(Ty.Decimal, m.Success ? byte.Parse(m.Groups[1].Value) : (byte)0);
        }
        if (d.StartsWith("float") || d.StartsWith("real") || d.StartsWith("double")) return Float;
        if (d.StartsWith("uniqueidentifier")) return Guid;
        if (d.Contains("date")) return DateTime;
        if (d.StartsWith("time")) return new ColType(Ty.Time);
        if (d.Contains("char") || d.Contains("text") || d == "xml" || d == "sysname") return NVarChar;
        if (d.Contains("binary") || d == "image" || d == "blob" || d == "rowversion") return VarBinary;
        return null;
    }

    public string Decl => T switch
    {
        Ty.Decimal => "decimal(38," + S + ")", Ty.NVarChar => "nvarchar", Ty.VarBinary => "varbinary",
        Ty.Guid => "uniqueidentifier", _ => T.ToString().ToLowerInvariant()
    };
}

sealed class Column
{
    public string Name; public ColType Type; public bool Max;
    public string Table, Origin; public bool Key, Identity;   // where a table column comes from (browse mode)
    public Column(string name, ColType type) { Name = name; Type = type; }
}

// A parameter of an RPC call as the client sent it.
sealed class RpcParam
{
    public string Name; public bool Output; public ColType Type; public string Decl; public object Value;
}

sealed class TdsWriter
{
    readonly MemoryStream m = new();
    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    public bool Empty => m.Length == 0;
    public byte[] ToArray() => m.ToArray();
    public void Clear() => m.SetLength(0);

    public void B(byte b) => m.WriteByte(b);
    public void Bytes(byte[] b) => m.Write(b, 0, b.Length);
    public void U16(int v) { B((byte)v); B((byte)(v >> 8)); }
    public void I32(int v) => Bytes(BitConverter.GetBytes(v));
    public void I64(long v) => Bytes(BitConverter.GetBytes(v));
    public void BVarChar(string s) { s ??= ""; B((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void USVarChar(string s) { s ??= ""; U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

    // A token with a 2-byte length: the body is written by f.
    void Sized(byte token, Action<TdsWriter> f)
    {
        var t = new TdsWriter(); f(t); var b = t.ToArray();
        B(token); U16(b.Length); Bytes(b);
    }

    public void EnvChange(byte type, string nv, string ov) => Sized(0xE3, t => { t.B(type); t.BVarChar(nv); t.BVarChar(ov); });
    public void EnvChange(byte type, byte[] nv, byte[] ov) => Sized(0xE3, t =>
    {
        t.B(type); t.B((byte)nv.Length); t.Bytes(nv); t.B((byte)ov.Length); t.Bytes(ov);
    });

    public void LoginAck() => Sized(0xAD, t =>
    {
        t.B(1); t.Bytes(new byte[] { 0x74, 0, 0, 4 }); t.BVarChar("Microsoft SQL Server"); t.Bytes(new byte[] { 15, 0, 0x07, 0xD0 });
    });

    public void Message(bool error, int number, byte cls, string msg, string proc, int line) => Sized(error ? (byte)0xAA : (byte)0xAB, t =>
    {
        t.I32(number); t.B(1); t.B(cls); t.USVarChar(msg); t.BVarChar("RenreNoSql"); t.BVarChar(proc ?? ""); t.I32(line);
    });

    public void Done(byte token, int status, int cmd, long count) { B(token); U16(status); U16(cmd); I64(count); }
    public void ReturnStatus(int v) { B(0x79); I32(v); }

    public void ReturnValue(int ordinal, string name, Column c, object v)
    {
        B(0xAC); U16(ordinal); BVarChar(name); B(1); I32(0); U16(1); TypeInfo(c); Value(c, v);
    }

    public void Result(Column[] cols, List<object[]> rows, bool browse = false)
    {
        B(0x81); U16(cols.Length);
        foreach (var c in cols) { I32(0); U16(c.Identity ? 0x19 : 0x09); TypeInfo(c); BVarChar(c.Name); }
        if (browse)
        {
            // TABNAME and COLINFO: the base table, key and expression of each column (for SqlCommandBuilder)
            var tables = cols.Where(c => c.Table != null).Select(c => c.Table).Distinct(StringComparer.OrdinalIgnoreCase).ToList();
            Sized(0xA4, t =>
            {
                foreach (var tn in tables)
                {
                    var parts = tn.Split('.');
                    t.B((byte)parts.Length);
                    foreach (var part in parts) t.USVarChar(part);
                }
            });
            Sized(0xA5, t =>
            {
                for (int i = 0; i < cols.Length; i++)
                {
                    var c = cols[i];
                    int tn = c.Table == null ? 0 : tables.FindIndex(x => x.Equals(c.Table, StringComparison.OrdinalIgnoreCase)) + 1;
                    bool renamed = c.Origin != null && !c.Origin.Equals(c.Name, StringComparison.Ordinal);
                    t.B((byte)(i + 1)); t.B((byte)tn); t.B((byte)((tn == 0 ? 0x04 : 0) | (c.Key ? 0x08 : 0) | (renamed ? 0x20 : 0)));
                    if (renamed) t.BVarChar(c.Origin);
                }
            });
        }
        foreach (var r in rows) { B(0xD1); for (int i = 0; i < cols.Length; i++) Value(cols[i], r[i]); }
    }

    void TypeInfo(Column c)
    {
        switch (c.Type.T)
        {
            case Ty.Int: B(0x26); B(4); break;
            case Ty.BigInt: B(0x26); B(8); break;
            case Ty.SmallInt: B(0x26); B(2); break;
            case Ty.TinyInt: B(0x26); B(1); break;
            case Ty.Bit: B(0x68); B(1); break;
            case Ty.Decimal: B(0x6A); B(17); B(38); B(c.Type.S); break;
            case Ty.Money: B(0x6E); B(8); break;
            case Ty.Float: B(0x6D); B(8); break;
            case Ty.Time: B(0x29); B(7); break;
            case Ty.DateTime: B(0x6F); B(8); break;
            case Ty.Guid: B(0x24); B(16); break;
            case Ty.NVarChar: B(0xE7); U16(c.Max ? 0xFFFF : 8000); Bytes(Collation); break;
            case Ty.VarBinary: B(0xA5); U16(c.Max ? 0xFFFF : 8000); break;
        }
    }

    void Value(Column c, object v)
    {
        v = Conv.To(c.Type, v);
        switch (c.Type.T)
        {
            case Ty.Int: case Ty.BigInt: case Ty.SmallInt: case Ty.TinyInt:
                if (v == null) { B(0); break; }
                long l = (long)v;
                switch (c.Type.T)
                {
                    case Ty.Int: B(4); I32((int)l); break;
                    case Ty.BigInt: B(8); I64(l); break;
                    case Ty.SmallInt: B(2); U16((short)l); break;
                    default: B(1); B((byte)l); break;
                }
                break;
            case Ty.Bit: if (v == null) B(0); else { B(1); B((byte)((long)v != 0 ? 1 : 0)); } break;
            case Ty.Float: if (v == null) B(0); else { B(8); Bytes(BitConverter.GetBytes((double)v)); } break;
            case Ty.Time:
                if (v == null) { B(0); break; }
                B(5); Bytes(BitConverter.GetBytes(((TimeSpan)v).Ticks).AsSpan(0, 5).ToArray());
                break;
            case Ty.Money:
                if (v == null) { B(0); break; }
                long mv = (long)Math.Round((decimal)v * 10000m);
                B(8); I32((int)(mv >> 32)); I32((int)mv);
                break;
            case Ty.Decimal:
                if (v == null) { B(0); break; }
                decimal dv = Math.Round((decimal)v, c.Type.S);
                var mag = BigInteger.Parse(Math.Abs(dv).ToString("F" + c.Type.S, CultureInfo.InvariantCulture).Replace(".", ""));
                var mb = new byte[16]; mag.ToByteArray(true).CopyTo(mb, 0);
                B(17); B((byte)(dv < 0 ? 0 : 1)); Bytes(mb);
                break;
            case Ty.DateTime:
                if (v == null) { B(0); break; }
                var dt = (System.DateTime)v;
                int days = (int)(dt.Date - new System.DateTime(1900, 1, 1)).TotalDays;
                long ticks = (long)Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3);
                if (ticks >= 25920000) { days++; ticks = 0; }
                B(8); I32(days); I32((int)ticks);
                break;
            case Ty.Guid: if (v == null) B(0); else { B(16); Bytes(((Guid)v).ToByteArray()); } break;
            case Ty.NVarChar: case Ty.VarBinary:
                byte[] data = v == null ? null : v is byte[] bb ? bb : Encoding.Unicode.GetBytes((string)v);
                if (c.Max)
                {
                    if (data == null) { I64(-1); break; }
                    I64(data.Length);
                    if (data.Length > 0) { I32(data.Length); Bytes(data); }
                    I32(0);
                }
                else if (data == null) U16(0xFFFF);
                else { U16(data.Length); Bytes(data); }
                break;
        }
    }
}

// Conversions between SQLite's values (long, double, string, byte[], null) and SQL Server's.
static class Conv
{
    public const string DateFormat = "yyyy-MM-dd HH:mm:ss.fff";
    static readonly string[] DateFormats = { DateFormat, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.FFFFFFF",
        "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd", "yyyyMMdd", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "MM/dd/yyyy HH:mm:ss", "MM/dd/yyyy", "M/d/yyyy h:mm:ss tt", "M/d/yyyy" };

    public static bool TryDate(object v, out DateTime d)
    {
        d = default;
        if (v is DateTime dt) { d = dt; return true; }
        if (v is string s)
            return DateTime.TryParseExact(s.Trim(), DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out d)
                || (s.Length >= 6 && DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out d));
        if (v is double || v is long)
        {
            d = new DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v)); return true;
        }
        return false;
    }

    public static string DateText(DateTime d) => d.ToString(DateFormat, CultureInfo.InvariantCulture);

    // A .NET value (from a parameter) as SQLite stores it.
    public static object ToSqlite(object v) => v switch
    {
        null or DBNull => null,
        bool b => b ? 1L : 0L,
        byte or short or int or long or sbyte or ushort or uint => Convert.ToInt64(v),
        float f => (double)f,
        decimal m => (double)m,
        DateTime d => DateText(d),
        DateTimeOffset o => DateText(o.DateTime),
        TimeSpan t => t.ToString("hh\\:mm\\:ss\\.fffffff", CultureInfo.InvariantCulture),
        Guid g => g.ToString().ToUpperInvariant(),
        _ => v,
    };

    public static bool IsNumber(object v) => v is long || v is double;

    public static double? Num(object v)
    {
        switch (v)
        {
            case null: return null;
            case long l: return l;
            case double d: return d;
            case string s:
                if (double.TryParse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out var r)) return r;
                return null;
            case byte[]: return null;
        }
        return Convert.ToDouble(v, CultureInfo.InvariantCulture);
    }

    public static string Text(object v) => v switch
    {
        null => null,
        string s => s,
        double d => d.ToString("0.############", CultureInfo.InvariantCulture),
        byte[] b => Encoding.Unicode.GetString(b),
        _ => Convert.ToString(v, CultureInfo.InvariantCulture),
    };

    // A SQLite value as the .NET value the TDS writer sends for that type (null for NULL or unconvertible).
    public static object To(ColType t, object v)
    {
        if (v == null || v is DBNull) return null;
        switch (t.T)
        {
            case Ty.Int: case Ty.BigInt: case Ty.SmallInt: case Ty.TinyInt: case Ty.Bit:
                if (v is long) return v;
                if (v is string bs && t.T == Ty.Bit) { if (bs.Equals("true", StringComparison.OrdinalIgnoreCase)) return 1L; if (bs.Equals("false", StringComparison.OrdinalIgnoreCase)) return 0L; }
                var n = Num(v); return n == null ? null : (long)Math.Truncate(n.Value);
            case Ty.Float: return Num(v);
            case Ty.Time:
                if (TimeSpan.TryParse(Text(v), CultureInfo.InvariantCulture, out var ts) && ts >= TimeSpan.Zero && ts.Days == 0) return ts;
                return TryDate(v, out var td) ? td.TimeOfDay : null;
            case Ty.Decimal: case Ty.Money:
                if (v is string ds && decimal.TryParse(ds.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out var dm)) return dm;
                var x = Num(v); return x == null ? null : (decimal)x.Value;
            case Ty.DateTime: return TryDate(v, out var d) ? d : null;
            case Ty.Guid:
                if (v is byte[] gb && gb.Length == 16) return new Guid(gb);
                return System.Guid.TryParse(Text(v), out var g) ? g : null;
            case Ty.VarBinary: return v is byte[] ? v : Encoding.Unicode.GetBytes(Text(v));
            default: return v is byte[] b ? Encoding.Unicode.GetString(b) : Text(v);
        }
    }
}

sealed class Session
{
    readonly TcpClient client;
    NetworkStream s;
    int packetSize = 4096;
    byte packetId;
    Engine eng;
    readonly TdsWriter w = new();

    public Session(TcpClient c) { client = c; }

    public void Run()
    {
        try
        {
            using (client)
            {
                s = client.GetStream();
                while (true)
                {
                    var (type, status, data) = Read();
                    if (data == null) break;
                    Handle(type, status, data);
                    Send();
                    if (type == 0x10 && eng == null) break;
                }
            }
        }
        catch (IOException) { }
        catch (Exception ex) { Console.Error.WriteLine(ex); }
        finally { eng?.Dispose(); }
    }

    (byte, byte, byte[]) Read()
    {
        var body = new MemoryStream();
        var h = new byte[8];
        byte type = 0, status = 0, first = 0;
        while (true)
        {
            if (!Fill(h)) return (0, 0, null);
            if (body.Length == 0) { type = h[0]; first = h[1]; }
            status = h[1];
            var b = new byte[(h[2] << 8 | h[3]) - 8];
            if (!Fill(b)) return (0, 0, null);
            body.Write(b);
            if ((status & 1) != 0) return (type, first, body.ToArray());
        }
    }

    bool Fill(byte[] b)
    {
        for (int o = 0; o < b.Length;)
        {
            int n = s.Read(b, o, b.Length - o);
            if (n <= 0) return false;
            o += n;
        }
        return true;
    }

    void Send()
    {
        if (w.Empty) return;
        var data = w.ToArray(); w.Clear();
        int max = packetSize - 8;
        for (int o = 0; o < data.Length || o == 0; o += max)
        {
            int n = Math.Min(max, data.Length - o);
            bool last = o + n >= data.Length;
            var p = new byte[n + 8];
            p[0] = 4; p[1] = (byte)(last ? 1 : 0); p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
            p[4] = 0; p[5] = 0x35; p[6] = ++packetId; p[7] = 0;
            Array.Copy(data, o, p, 8, n);
            s.Write(p);
            if (last) break;
        }
    }

    void Handle(byte type, byte status, byte[] d)
    {
        if ((status & 0x18) != 0) eng?.Reset();
        switch (type)
        {
            case 0x12: Prelogin(); break;
            case 0x10: Login(d); break;
            case 0x01:
                {
                    int p = BitConverter.ToInt32(d, 0);
                    eng.Batch(Encoding.Unicode.GetString(d, p, d.Length - p), w);
                    break;
                }
            case 0x03: Rpc(d); break;
            case 0x0E: Tm(d); break;
            case 0x06: w.Done(0xFD, 0x20, 0, 0); break;
            default: throw new IOException("unknown packet type " + type);
        }
    }

    void Prelogin()
    {
        // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS.
        var opts = new (byte, byte[])[] { (0, new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }), (3, Array.Empty<byte>()), (4, new byte[] { 0 }) };
        int off = opts.Length * 5 + 1;
        foreach (var (t, v) in opts) { w.B(t); w.B((byte)(off >> 8)); w.B((byte)off); w.B(0); w.B((byte)v.Length); off += v.Length; }
        w.B(0xFF);
        foreach (var (_, v) in opts) w.Bytes(v);
    }

    void Login(byte[] d)
    {
        byte[] Raw(int i)
        {
            int off = BitConverter.ToUInt16(d, 36 + i * 4), len = BitConverter.ToUInt16(d, 38 + i * 4);
            return d.AsSpan(off, len * 2).ToArray();
        }
        string Field(int i) => Encoding.Unicode.GetString(Raw(i));
        int size = BitConverter.ToInt32(d, 8);
        packetSize = size >= 512 && size <= 32767 ? size : 4096;
        string db = Field(8), user = Field(1);
        var pw = Raw(2);
        for (int i = 0; i < pw.Length; i++) { int b = pw[i] ^ 0xA5; pw[i] = (byte)(b << 4 | b >> 4); }
        if (db == "") db = "master";
        eng = new Engine { Database = db };
        if (!eng.LoginMatches(user, Encoding.Unicode.GetString(pw)))
        {
            // refused as SQL Server refuses it; the connection then ends (Run)
            w.Message(true, 18456, 14, "Login failed for user '" + user + "'.", "", 1);
            w.Done(0xFD, 2, 0, 0);
            eng.Dispose(); eng = null;
            return;
        }
        w.EnvChange(1, db, "master");
        w.EnvChange(2, "us_english", "");
        w.EnvChange(7, TdsWriter.Collation, Array.Empty<byte>());
        w.LoginAck();
        w.EnvChange(4, packetSize.ToString(), "4096");
        w.Done(0xFD, 0, 0, 0);
    }

    void Tm(byte[] d)
    {
        int p = BitConverter.ToInt32(d, 0);
        int req = BitConverter.ToUInt16(d, p); p += 2;
        if (req == 5) p++;                                 // isolation level
        string name = "";
        if (p < d.Length) { int n = d[p++]; name = Encoding.Unicode.GetString(d, p, n * 2); }
        try
        {
            switch (req)
            {
                case 5: eng.Tran("BEGIN", name, w); break;
                case 7: eng.Tran("COMMIT", name, w); break;
                case 8: eng.Tran("ROLLBACK", name, w); break;
                case 9: eng.Tran("SAVE", name, w); break;
            }
            w.Done(0xFD, 0, 0, 0);
        }
        catch (SqlError e) { e.Write(w, null); w.Done(0xFD, 2, 0, 0); }
    }

    void Rpc(byte[] d)
    {
        var r = new Reader(d) { Pos = BitConverter.ToInt32(d, 0) };
        while (r.Pos < d.Length)
        {
            int nl = r.U16();
            string name = null; int procId = 0;
            if (nl == 0xFFFF) procId = r.U16(); else name = r.Str(nl);
            r.U16();
            var ps = new List<RpcParam>();
            while (r.Pos < d.Length && d[r.Pos] != 0xFF && d[r.Pos] != 0x80)
            {
                var p = new RpcParam { Name = r.Str(r.Byte()) };
                p.Output = (r.Byte() & 1) != 0;
                r.Param(p);
                ps.Add(p);
            }
            if (r.Pos < d.Length) r.Pos++;
            eng.Rpc(name, procId, ps, w);
        }
    }
}

// Reads the client's RPC parameters (TYPE_INFO and value).
sealed class Reader
{
    readonly byte[] d; public int Pos;
    public Reader(byte[] d) { this.d = d; }
    public byte Byte() => d[Pos++];
    public int U16() { int v = BitConverter.ToUInt16(d, Pos); Pos += 2; return v; }
    public int I32() { int v = BitConverter.ToInt32(d, Pos); Pos += 4; return v; }
    public byte[] Take(int n) { var b = new byte[n]; Array.Copy(d, Pos, b, 0, n); Pos += n; return b; }
    public string Str(int chars) => Encoding.Unicode.GetString(Take(chars * 2));

    byte[] Plp()
    {
        ulong total = BitConverter.ToUInt64(d, Pos); Pos += 8;
        if (total == ulong.MaxValue) return null;
        var m = new MemoryStream();
        while (true) { int n = I32(); if (n == 0) break; m.Write(Take(n)); }
        return m.ToArray();
    }

    public void Param(RpcParam p)
    {
        byte t = Byte();
        int fixedLen = t switch { 0x30 or 0x32 => 1, 0x34 => 2, 0x38 or 0x3A or 0x3B or 0x7A => 4, 0x7F or 0x3C or 0x3D or 0x3E => 8, 0x1F => 0, _ => -1 };
        if (fixedLen >= 0) { p.Value = Scalar(t, fixedLen, 0, fixedLen == 0 ? null : Take(fixedLen), p); return; }
        switch (t)
        {
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
                { Byte(); int n = Byte(); p.Value = Scalar(t, n, 0, n == 0 ? null : Take(n), p); return; }
            case 0x6A: case 0x6C: case 0x37: case 0x3F:
                {
                    Byte(); Byte(); byte scale = Byte(); int n = Byte();
                    p.Type = new ColType(Ty.Decimal, scale); p.Decl = "decimal(38," + scale + ")";
                    if (n == 0) return;
                    var b = Take(n);
                    var mag = new BigInteger(b.AsSpan(1), true);
                    decimal v = (decimal)mag / (decimal)BigInteger.Pow(10, scale);
                    p.Value = b[0] == 0 ? -v : v;
                    return;
                }
            case 0x28: case 0x29: case 0x2A: case 0x2B:
                {
                    byte scale = t == 0x28 ? (byte)0 : Byte();
                    int n = Byte();
                    p.Type = t == 0x29 ? new ColType(Ty.Time) : ColType.DateTime; p.Decl = t == 0x29 ? "time" : "datetime";
                    if (n == 0) return;
                    var b = Take(n);
                    int tl = t == 0x28 ? 0 : t == 0x2B ? n - 5 : t == 0x2A ? n - 3 : n;
                    long units = 0; for (int i = tl - 1; i >= 0; i--) units = units << 8 | b[i];
                    var time = TimeSpan.FromTicks(units * (long)Math.Pow(10, 7 - scale));
                    if (t == 0x29) { p.Value = time; return; }
                    int days = b[tl] | b[tl + 1] << 8 | b[tl + 2] << 16;
                    p.Value = new DateTime(1, 1, 1).AddDays(days).Add(time);
                    if (t == 0x2B) p.Value = ((DateTime)p.Value).AddMinutes((short)(b[n - 2] | b[n - 1] << 8)).ToLocalTime();
                    return;
                }
            case 0xA5: case 0xAD: case 0xA7: case 0xAF: case 0xE7: case 0xEF:
                {
                    int max = U16();
                    bool unicode = t == 0xE7 || t == 0xEF, chars = t != 0xA5 && t != 0xAD;
                    if (chars) Take(5);
                    byte[] b;
                    if (max == 0xFFFF) b = Plp();
                    else { int n = U16(); b = n == 0xFFFF ? null : Take(n); }
                    Bin(p, b, chars, unicode);
                    return;
                }
            case 0x22: case 0x23: case 0x63:
                {
                    I32();
                    if (t != 0x22) Take(5);
                    int n = I32();
                    Bin(p, n == -1 ? null : Take(n), t != 0x22, t == 0x63);
                    return;
                }
            case 0xF1:
                if (Byte() == 1) { Take(Byte() * 2); Take(Byte() * 2); Take(U16() * 2); }
                Bin(p, Plp(), true, true);
                return;
        }
        throw new SqlError(8016, "The incoming RPC has a parameter of a type this server does not take (0x" + t.ToString("X2") + ").");
    }

    static void Bin(RpcParam p, byte[] b, bool chars, bool unicode)
    {
        p.Type = chars ? ColType.NVarChar : ColType.VarBinary; p.Decl = chars ? "nvarchar" : "varbinary";
        if (b == null) return;
        p.Value = !chars ? b : unicode ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b);
    }

    static object Scalar(byte t, int n, byte scale, byte[] b, RpcParam p)
    {
        switch (t)
        {
            case 0x30: case 0x34: case 0x38: case 0x7F: case 0x26:
                p.Type = n == 8 ? ColType.BigInt : ColType.Int; p.Decl = n == 8 ? "bigint" : "int";
                if (b == null) return null;
                return n switch { 1 => (long)b[0], 2 => (long)BitConverter.ToInt16(b), 4 => (long)BitConverter.ToInt32(b), _ => BitConverter.ToInt64(b) };
            case 0x32: case 0x68: p.Type = ColType.Bit; p.Decl = "bit"; return b == null ? null : (long)(b[0] != 0 ? 1 : 0);
            case 0x3B: case 0x3E: case 0x6D:
                p.Type = ColType.Float; p.Decl = "float";
                return b == null ? null : n == 4 ? (double)BitConverter.ToSingle(b) : BitConverter.ToDouble(b);
            case 0x3C: case 0x7A: case 0x6E:
                p.Type = ColType.Money; p.Decl = "money";
                if (b == null) return null;
                return n == 4 ? BitConverter.ToInt32(b) / 10000m : ((long)BitConverter.ToInt32(b, 0) << 32 | BitConverter.ToUInt32(b, 4)) / 10000m;
            case 0x3A: case 0x3D: case 0x6F:
                p.Type = ColType.DateTime; p.Decl = "datetime";
                if (b == null) return null;
                if (n == 4) return new DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b)).AddMinutes(BitConverter.ToUInt16(b, 2));
                return new DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3));
            case 0x24: p.Type = ColType.Guid; p.Decl = "uniqueidentifier"; return b == null ? null : new Guid(b);
            default: p.Type = ColType.NVarChar; p.Decl = "nvarchar"; return null;
        }
    }
}
