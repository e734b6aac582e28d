// SQL Server stand-in: runs T-SQL on SQLite for one client session. Control flow, variables, stored
// procedures and functions (kept as T-SQL in the table __modules), transactions, BACKUP and RESTORE are
// carried out here; each SELECT/INSERT/UPDATE/DELETE/DDL statement is translated and handed to SQLite.
using System.Globalization;
using Microsoft.Data.Sqlite;

namespace SqlServer;

sealed class SqlError : Exception
{
    public int Number; public byte Class; public bool Statement; public string Proc;
    public SqlError(int number, string message, bool statement = false, byte cls = 16) : base(message) { Number = number; Statement = statement; Class = cls; }
    public void Write(TdsWriter w, string proc) => w.Message(true, Number, Class, Message, Proc ?? proc, 1);
}

sealed class Var { public ColType Type; public string Decl; public object Value; public bool Table; }

sealed class Frame
{
    public Dictionary<string, Var> Vars = new(StringComparer.OrdinalIgnoreCase);
    public TdsWriter W; public bool InProc; public string Proc;
    public bool Returned; public object Return; public bool? Jump;
}

sealed class Param { public string Name, Decl; public List<Tok> Default; public bool Output; }

sealed class Module
{
    public string Name, Kind, Returns;
    public List<Param> Params = new();
    public List<Stmt> Body;
    public List<Tok> Inline;
}

sealed partial class Engine : IDisposable
{
    public static string DatabaseFile;
    static int version = 1;                       // bumped by DDL, CREATE PROC/FUNCTION and RESTORE
    static readonly object vlock = new();
    static int schemaVersion = -1, modulesVersion = -1;
    static HashSet<string> tables = new(StringComparer.OrdinalIgnoreCase), functions = new(StringComparer.OrdinalIgnoreCase);
    static HashSet<string> textCols = new(StringComparer.OrdinalIgnoreCase), numCols = new(StringComparer.OrdinalIgnoreCase);
    static Dictionary<string, ColType> colTypes = new(StringComparer.OrdinalIgnoreCase);   // a column name's type, where all tables agree
    static readonly Dictionary<string, Module> modules = new(StringComparer.OrdinalIgnoreCase);
    static int spids = 50;

    SqliteConnection conn;
    int registered = -1, tranCount, tryDepth, lastError, nextHandle = 1;
    long tranId, rowcount;
    bool nocount, fmtOnly, browse;
    readonly List<string> savepoints = new();
    readonly Dictionary<int, (string decl, string stmt)> prepared = new();
    internal SqlError Caught;
    internal readonly int Spid = Interlocked.Increment(ref spids);
    public string Database = "master";

    public Engine() { Open(); }

    // SQL Server's catalog views, over SQLite's (the stand-in's own tables left out).
    const string Objects = "FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%' AND substr(name,1,2) <> '__' AND name NOT LIKE 'sys.%' AND name NOT LIKE 'INFORMATION_SCHEMA.%'";
    const string Catalog =
        "CREATE VIEW IF NOT EXISTS \"sys.sysprocesses\" AS SELECT 0 AS spid, 0 AS dbid WHERE 0;"
        + "CREATE VIEW IF NOT EXISTS \"sys.objects\" AS SELECT name, rowid AS object_id, CASE type WHEN 'view' THEN 'V' ELSE 'U' END AS type, 1 AS schema_id " + Objects
        + " UNION ALL SELECT name, 100000 + rowid, CASE kind WHEN 'F' THEN 'FN' WHEN 'T' THEN 'TR' ELSE 'P' END, 1 FROM __modules;"
        + "CREATE VIEW IF NOT EXISTS \"sys.tables\" AS SELECT name, rowid AS object_id, 1 AS schema_id " + Objects + " AND type = 'table';"
        + "CREATE VIEW IF NOT EXISTS \"INFORMATION_SCHEMA.TABLES\" AS SELECT 'RenreNo' AS TABLE_CATALOG, CASE WHEN instr(name,'.') > 0 THEN substr(name,1,instr(name,'.')-1) ELSE 'dbo' END AS TABLE_SCHEMA,"
        + " CASE WHEN instr(name,'.') > 0 THEN substr(name,instr(name,'.')+1) ELSE name END AS TABLE_NAME, CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE " + Objects + ";"
        + "CREATE VIEW IF NOT EXISTS \"INFORMATION_SCHEMA.COLUMNS\" AS SELECT 'RenreNo' AS TABLE_CATALOG, CASE WHEN instr(m.name,'.') > 0 THEN substr(m.name,1,instr(m.name,'.')-1) ELSE 'dbo' END AS TABLE_SCHEMA,"
        + " CASE WHEN instr(m.name,'.') > 0 THEN substr(m.name,instr(m.name,'.')+1) ELSE m.name END AS TABLE_NAME, p.name AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.dflt_value AS COLUMN_DEFAULT,"
        + " CASE WHEN p.\"notnull\" OR p.pk THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, replace(lower(CASE WHEN instr(p.type,'(') > 0 THEN substr(p.type,1,instr(p.type,'(')-1) ELSE p.type END), 'integer', 'int') AS DATA_TYPE"
        + " FROM (SELECT name " + Objects + ") m JOIN pragma_table_info(m.name) p;";

    void Open()
    {
        conn = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = DatabaseFile, Pooling = false, DefaultTimeout = 30 }.ToString());
        conn.Open();
        Run("PRAGMA busy_timeout = 15000; PRAGMA journal_mode = WAL; CREATE TABLE IF NOT EXISTS __modules (name TEXT PRIMARY KEY COLLATE NOCASE, kind TEXT, source TEXT);"
            + "CREATE TABLE IF NOT EXISTS __logins (name TEXT PRIMARY KEY COLLATE NOCASE, password TEXT);"
            + Catalog);
        Functions.Register(conn, this);
        registered = -1;
    }

    public void Dispose() { conn?.Dispose(); conn = null; }

    // Whether a login of CREATE LOGIN has this password.
    public bool LoginMatches(string name, string password)
    {
        using var c = conn.CreateCommand();
        c.CommandText = "SELECT count(*) FROM __logins WHERE name = @n AND password = @p";
        c.Parameters.AddWithValue("@n", name);
        c.Parameters.AddWithValue("@p", password);
        return (long)c.ExecuteScalar() > 0;
    }

    // The hash of the schema file the database was made from (stored in __schema).
    public static string SchemaHash()
    {
        using var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = DatabaseFile, Pooling = false }.ToString());
        c.Open();
        using var cmd = c.CreateCommand();
        cmd.CommandText = "SELECT hash FROM __schema";
        try { return cmd.ExecuteScalar() as string; } catch (SqliteException) { return null; }
    }

    public void SetSchemaHash(string hash) => Run("CREATE TABLE __schema (hash TEXT); INSERT INTO __schema VALUES ('" + hash + "')");

    public void Reset()
    {
        conn.Dispose();
        tranCount = 0; savepoints.Clear(); nocount = fmtOnly = browse = false; prepared.Clear();
        Open();
    }

    void Run(string sql)
    {
        using var c = conn.CreateCommand();
        c.CommandText = sql;
        c.ExecuteNonQuery();
    }

    static void Bump() { lock (vlock) version++; }

    // Brings the schema names, the module cache and this connection's functions up to date.
    void Sync()
    {
        lock (vlock)
        {
            if (schemaVersion != version)
            {
                tables = new(StringComparer.OrdinalIgnoreCase); textCols = new(StringComparer.OrdinalIgnoreCase); numCols = new(StringComparer.OrdinalIgnoreCase);
                colTypes = new(StringComparer.OrdinalIgnoreCase);
                functions = new(StringComparer.OrdinalIgnoreCase);
                using (var c = conn.CreateCommand())
                {
                    c.CommandText = "SELECT m.name, p.name, p.type FROM sqlite_master m LEFT JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view')";
                    using var r = c.ExecuteReader();
                    while (r.Read())
                    {
                        tables.Add(r.GetString(0));
                        if (r.IsDBNull(1)) continue;
                        var ct = ColType.FromDecl(r.IsDBNull(2) ? "" : r.GetString(2));
                        if (ct == null) continue;
                        (ct.T == Ty.NVarChar ? textCols : numCols).Add(r.GetString(1));
                        string cn = r.GetString(1);
                        colTypes[cn] = colTypes.TryGetValue(cn, out var had) && (had == null || had.T != ct.T || had.S != ct.S) ? null : ct;
                    }
                }
                using (var c = conn.CreateCommand())
                {
                    c.CommandText = "SELECT name FROM __modules WHERE kind = 'F'";
                    using var r = c.ExecuteReader();
                    while (r.Read()) functions.Add(r.GetString(0));
                }
                modules.Clear();
                schemaVersion = modulesVersion = version;
            }
        }
        if (registered != version)
        {
            registered = version;
            foreach (var name in functions.ToList())
            {
                var m = FindModule(name);
                if (m == null || m.Inline != null) continue;
                conn.CreateFunction<object>(name.Replace('.', '_'), a => CallFunction(m, a), false);
            }
        }
    }

    sealed class Ctx : IContext
    {
        readonly Frame f;
        public Ctx(Frame f) { this.f = f; }
        public ColType VarType(string n) => f.Vars.TryGetValue(n, out var v) ? v.Type : null;
        public bool IsTableVar(string n) => f.Vars.TryGetValue(n, out var v) && v.Table;
        public bool IsTable(string n) { lock (vlock) return tables.Contains(n); }
        public bool IsFunction(string n) { lock (vlock) return functions.Contains(n); }
        public bool IsTextColumn(string n) { lock (vlock) return textCols.Contains(n) && !numCols.Contains(n); }
    }

    // ---- entry points (from Session) ----

    public void RunScript(string script)
    {
        foreach (var batch in System.Text.RegularExpressions.Regex.Split(script, @"^\s*GO\s*;?\s*$", System.Text.RegularExpressions.RegexOptions.Multiline | System.Text.RegularExpressions.RegexOptions.IgnoreCase))
        {
            if (batch.Trim() == "") continue;
            Sync();
            try { RunText(batch, new Frame()); }
            catch (SqlError e) { throw new SqlError(e.Number, e.Message + "\n--- in batch:\n" + batch.Trim()); }
        }
    }

    static readonly bool trace = Environment.GetEnvironmentVariable("SQLSERVER_TRACE") == "1";

    public void Batch(string text, TdsWriter w)
    {
        if (trace) Console.WriteLine("batch: " + text);
        try
        {
            Sync();
            RunText(text, new Frame { W = w });
            w.Done(0xFD, 0, 0, 0);
        }
        catch (Exception ex)
        {
            var e = Error(ex, text);
            e.Write(w, null);
            w.Done(0xFD, 2, 0, 0);
        }
    }

    public void Rpc(string name, int procId, List<RpcParam> ps, TdsWriter w)
    {
        string proc = name;
        Frame f = null;
        if (trace) Console.WriteLine("rpc " + (name ?? "#" + procId) + ": " + string.Join(", ", ps.Select(p => p.Name + "=" + Conv.Text(Conv.ToSqlite(p.Value)))));
        try
        {
            Sync();
            static string N(RpcParam p) => p.Name.TrimStart('@');
            string text = null;
            if (procId == 0 && name != null && Parser.ModuleName(name).ToLowerInvariant() is var sys && sys.StartsWith("sp_"))
                procId = sys switch { "sp_executesql" => 10, "sp_prepare" => 11, "sp_execute" => 12, "sp_prepexec" => 13, "sp_unprepare" => 15, _ => 0 };
            switch (procId)
            {
                case 10:
                    text = Conv.Text(ps[0].Value);
                    f = ExecuteSql(text, ps.Count > 1 ? Conv.Text(ps[1].Value) : null, ps.Skip(2), w);
                    break;
                case 11: case 13:
                    {
                        int h = nextHandle++;
                        prepared[h] = (Conv.Text(ps[1].Value), Conv.Text(ps[2].Value));
                        text = prepared[h].stmt;
                        f = procId == 13 ? ExecuteSql(prepared[h].stmt, prepared[h].decl, ps.Skip(3), w) : new Frame();
                        f.Vars[N(ps[0])] = new Var { Type = ColType.Int, Value = (long)h };
                        break;
                    }
                case 12:
                    {
                        if (!prepared.TryGetValue((int)(long)ps[0].Value, out var pr)) throw new SqlError(8179, "Could not find prepared statement with handle " + ps[0].Value + ".");
                        text = pr.stmt;
                        f = ExecuteSql(pr.stmt, pr.decl, ps.Skip(1), w);
                        break;
                    }
                case 15: prepared.Remove((int)(long)ps[0].Value); f = new Frame(); break;
                case 0:
                    {
                        var m = FindModule(Parser.ModuleName(name)) ?? throw new SqlError(2812, "Could not find stored procedure '" + name + "'.");
                        proc = m.Name;
                        f = Call(m, ps.Select(p => (p.Name == "" ? null : N(p), Conv.ToSqlite(p.Value))).ToList(), w);
                        break;
                    }
                default: throw new SqlError(2812, "Could not find stored procedure " + procId + ".");
            }
            w.ReturnStatus(Status(f.Return));
            for (int i = 0; i < ps.Count; i++)
            {
                if (!ps[i].Output) continue;
                object v = f.Vars.TryGetValue(N(ps[i]), out var x) ? x.Value : null;
                var c = new Column(ps[i].Name, ps[i].Type ?? ColType.NVarChar);
                c.Max = v is string s && s.Length > 4000 || v is byte[] b && b.Length > 8000;
                w.ReturnValue(i, ps[i].Name, c, v);
            }
            w.Done(0xFE, 0, 0, 0);
        }
        catch (Exception ex)
        {
            var e = Error(ex, name ?? "sp #" + procId);
            e.Write(w, proc);
            w.Done(0xFE, 2, 0, 0);
        }
    }

    static int Status(object v) => v == null ? 0 : (int)(Conv.Num(v) ?? 0);

    SqlError Error(Exception ex, string where)
    {
        if (ex is SqlError se) { Console.Error.WriteLine("error " + se.Number + ": " + se.Message + "\n  in: " + where); return se; }
        Console.Error.WriteLine("internal error: " + ex + "\n  in: " + where);
        return new SqlError(50000, ex.Message);
    }

    Frame ExecuteSql(string text, string decl, IEnumerable<RpcParam> values, TdsWriter w)
    {
        var f = new Frame { W = w, InProc = true };
        if (!string.IsNullOrWhiteSpace(decl))
        {
            var dt = Lexer.Lex(decl);
            foreach (var part in Lexer.Split(dt, 0, dt.Count))
            {
                if (part.Count < 2 || part[0].K != TK.Var) continue;
                int end = part.Count;
                if (part[end - 1].Is("OUTPUT", "OUT", "READONLY")) end--;
                string type = string.Concat(part.GetRange(1, end - 1).Select(x => x.T));
                f.Vars[part[0].T] = new Var { Type = ColType.FromDecl(type) ?? ColType.NVarChar, Decl = type };
            }
        }
        foreach (var p in values)
        {
            string n = p.Name.TrimStart('@');
            if (!f.Vars.TryGetValue(n, out var v)) f.Vars[n] = v = new Var { Type = p.Type ?? ColType.NVarChar, Decl = p.Decl };
            v.Value = Coerce(v.Type, v.Decl, Conv.ToSqlite(p.Value));
        }
        RunText(text, f);
        return f;
    }

    // ---- statements ----

    void RunText(string text, Frame f) => ExecList(new Parser(text).All(), f);

    void ExecList(List<Stmt> list, Frame f)
    {
        foreach (var s in list)
        {
            try { Exec(s, f); }
            catch (SqlError e) when (e.Statement && tryDepth == 0 && f.W != null)
            {
                e.Write(f.W, f.Proc);
                f.W.Done(f.InProc ? (byte)0xFF : (byte)0xFD, 0x03, 0, 0);
                lastError = e.Number;
            }
            if (f.Returned || f.Jump != null) return;
        }
    }

    void Exec(Stmt s, Frame f)
    {
        switch (s)
        {
            case Block b: ExecList(b.Body, f); break;
            case IfStmt i:
                if (Cond(i.Cond, f)) Exec(i.Then, f); else if (i.Else != null) Exec(i.Else, f);
                break;
            case WhileStmt wh:
                while (Cond(wh.Cond, f))
                {
                    Exec(wh.Body, f);
                    if (f.Returned) return;
                    var j = f.Jump; f.Jump = null;
                    if (j == true) break;
                }
                break;
            case DeclareStmt d: Declare(d, f); break;
            case SetStmt st:
                {
                    if (!f.Vars.TryGetValue(st.Var, out var v)) throw Undeclared(st.Var);
                    var expr = st.Expr;
                    if (st.Op != "=")
                        expr = new List<Tok> { new(TK.Var, st.Var), new(TK.Op, st.Op[..1]), new(TK.Op, "(") }.Concat(st.Expr).Append(new Tok(TK.Op, ")")).ToList();
                    v.Value = Coerce(v.Type, v.Decl, Eval(expr, f));
                    lastError = 0;
                    break;
                }
            case OptionStmt o:
                if (o.T.Count > 1 && o.T[0].Is("NOCOUNT")) nocount = o.T[1].Is("ON");
                if (o.T.Count > 1 && o.T[0].Is("FMTONLY")) fmtOnly = o.T[1].Is("ON");
                if (o.T.Count > 1 && o.T[0].Is("NO_BROWSETABLE")) browse = o.T[1].Is("ON");
                break;
            case SqlStmt q: RunSql(q.T, f); break;
            case ExecStmt e: ExecProc(e, f); break;
            case ReturnStmt r:
                f.Return = r.Expr == null ? null : Eval(r.Expr, f);
                f.Returned = true;
                break;
            case TranStmt t: Tran(t.Op, t.Name, f.W); break;
            case TryStmt t:
                {
                    SqlError err = null;
                    tryDepth++;
                    try { Exec(t.Try, f); }
                    catch (SqlError e) when (e.Class > 10 && e.Class < 20) { err = e; }
                    finally { tryDepth--; }
                    if (err == null) break;
                    var prev = Caught; Caught = err;
                    try { Exec(t.Catch, f); } finally { Caught = prev; }
                    break;
                }
            case RaiseStmt r: Raise(r, f); break;
            case PrintStmt pr: f.W?.Message(false, 0, 0, Conv.Text(Eval(pr.Expr, f)) ?? "", f.Proc, 1); break;
            case ModuleStmt m: SaveModule(m); break;
            case JumpStmt j: f.Jump = j.Break; break;
        }
    }

    static SqlError Undeclared(string n) => new(137, "Must declare the scalar variable \"@" + n + "\".");

    void Declare(DeclareStmt d, Frame f)
    {
        if (d.Table != null)
        {
            string name = "@" + d.Name.ToLowerInvariant();
            Run("DROP TABLE IF EXISTS temp.\"" + name + "\"");
            var toks = new List<Tok> { new(TK.Word, "CREATE"), new(TK.Word, "TABLE"), new(TK.Word, "#" + name) };
            toks.AddRange(d.Table);
            Run(CreateTable(toks, f).Replace("\"#@", "\"@"));
            f.Vars[d.Name] = new Var { Table = true };
            return;
        }
        var ct = ColType.FromDecl(d.Type) ?? ColType.NVarChar;
        if (f.Vars.TryGetValue(d.Name, out var old) && d.Init == null) return;
        f.Vars[d.Name] = new Var { Type = ct, Decl = d.Type, Value = d.Init == null ? null : Coerce(ct, d.Type, Eval(d.Init, f)) };
    }

    object Eval(List<Tok> expr, Frame f) => Scalar(new List<Tok> { new(TK.Word, "SELECT") }.Concat(expr).ToList(), f);

    bool Cond(List<Tok> cond, Frame f)
    {
        var t = new List<Tok> { new(TK.Word, "SELECT"), new(TK.Word, "CASE"), new(TK.Word, "WHEN") };
        t.AddRange(cond);
        t.AddRange(Lexer.Lex("THEN 1 ELSE 0 END"));
        return Scalar(t, f) is long l && l == 1;
    }

    object Scalar(List<Tok> toks, Frame f)
    {
        var (sql, cmd) = Command(toks, f);
        using (cmd)
            return Guard(sql, toks, () =>
            {
                using var r = cmd.ExecuteReader();
                return r.Read() ? Value(r, 0) : null;
            });
    }

    static object Value(SqliteDataReader r, int i) => r.IsDBNull(i) ? null : r.GetValue(i);

    (string, SqliteCommand) Command(List<Tok> toks, Frame f)
    {
        var vars = new HashSet<string>();
        string sql = Translator.Sql(toks, new Ctx(f), vars);
        var cmd = conn.CreateCommand();
        cmd.CommandText = sql;
        foreach (var n in vars)
        {
            object v;
            if (n.StartsWith("__")) v = SysVar(n);
            else if (f.Vars.TryGetValue(n, out var x)) v = x.Value;
            else { cmd.Dispose(); throw Undeclared(n); }
            cmd.Parameters.AddWithValue("@" + n, v ?? DBNull.Value);
        }
        return (sql, cmd);
    }

    object SysVar(string n) => n switch
    {
        "__rowcount" => rowcount,
        "__error" => (long)lastError,
        "__trancount" => (long)tranCount,
        "__spid" => (long)Spid,
        "__version" => "Microsoft SQL Server 2019 - 15.0.2000 (stand-in on SQLite " + conn.ServerVersion + ")",
        "__servername" => "RenreNoSql",
        "__fetch_status" => -1L,
        "__datefirst" => 7L,
        "__language" => "us_english",
        _ => null,
    };

    // Runs fn, turning SQLite's errors into SQL Server's.
    T Guard<T>(string sql, List<Tok> toks, Func<T> fn)
    {
        try { return fn(); }
        catch (SqliteException ex)
        {
            string m = ex.Message.Replace("SQLite Error " + ex.SqliteErrorCode + ": ", "").Trim('\'', ' ', '.');
            Console.Error.WriteLine("sqlite: " + m + "\n  T-SQL: " + Lexer.Join(toks) + "\n  SQLite: " + sql);
            SqlError e;
            if (m.StartsWith("no such table: ")) e = new SqlError(208, "Invalid object name '" + m[15..] + "'.");
            else if (m.StartsWith("no such column: ")) e = new SqlError(207, "Invalid column name '" + m[16..] + "'.");
            else if (m.StartsWith("no such function: ")) e = new SqlError(195, "'" + m[18..] + "' is not a recognized built-in function name.");
            else if (m.StartsWith("UNIQUE constraint failed: ")) e = Duplicate(m[26..]);
            else if (m.StartsWith("NOT NULL constraint failed: ")) e = new SqlError(515, "Cannot insert the value NULL into column '" + m[28..] + "'; column does not allow nulls. INSERT fails.", true);
            else if (m.StartsWith("FOREIGN KEY")) e = new SqlError(547, "The statement conflicted with a FOREIGN KEY constraint.", true);
            else if (m.Contains("syntax error")) e = new SqlError(102, "Incorrect syntax: " + m);
            else if (m.Contains("locked") || m.Contains("busy")) e = new SqlError(1222, "Lock request time out period exceeded.");
            else if (m.Contains("already exists")) e = new SqlError(2714, "There is already an object named " + m + " in the database.");
            else e = new SqlError(50000, m, true);
            throw e;
        }
    }

    // "T.a, T.b" of SQLite's message: a PRIMARY KEY or a UNIQUE KEY violation, as SQL Server words it.
    SqlError Duplicate(string cols)
    {
        var parts = cols.Split(", ").Select(x => x.Trim()).ToList();
        string table = parts[0][..Math.Max(0, parts[0].LastIndexOf('.'))];
        var names = parts.Select(x => x[(x.LastIndexOf('.') + 1)..]).ToHashSet(StringComparer.OrdinalIgnoreCase);
        var pk = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        using (var c = conn.CreateCommand())
        {
            c.CommandText = "SELECT name FROM pragma_table_info(@t) WHERE pk > 0";
            c.Parameters.AddWithValue("@t", table);
            using var r = c.ExecuteReader();
            while (r.Read()) pk.Add(r.GetString(0));
        }
        bool isPk = pk.Count > 0 && pk.SetEquals(names);
        return new SqlError(2627, "Violation of " + (isPk ? "PRIMARY KEY constraint 'PK_" : "UNIQUE KEY constraint 'UQ_") + table + "'. Cannot insert duplicate key in object 'dbo." + table + "'.", true, 14);
    }

    void RunSql(List<Tok> toks, Frame f)
    {
        var k = toks[0];
        if (fmtOnly && !k.Is("SELECT", "WITH")) return;
        if (k.Is("SELECT"))
        {
            int i = 1;
            if (i < toks.Count && toks[i].Is("DISTINCT", "ALL")) i++;
            if (i < toks.Count && toks[i].Is("TOP")) i = toks[i + 1].Op("(") ? Lexer.Close(toks, i + 1) + 1 : i + 2;
            if (i + 1 < toks.Count && toks[i].K == TK.Var && toks[i + 1].Op("=")) { AssignSelect(toks, i, f); return; }
            int into = Depth0(toks, 1, "INTO");
            if (into > 0)
            {
                SelectInto(toks, into, f);
                return;
            }
        }
        if (k.Is("CREATE", "DROP", "ALTER", "TRUNCATE")) { Ddl(toks, f, null); return; }
        if (k.Is("BACKUP", "RESTORE")) { Backup(toks, f); return; }
        if (k.Is("DBCC", "WAITFOR")) return;
        if (k.Is("MERGE")) throw new SqlError(50000, "MERGE is not supported by this server.");
        if (k.Is("INSERT") && !toks[1].Is("INTO")) toks.Insert(1, new Tok(TK.Word, "INTO"));
        if (k.Is("DELETE") && !toks[1].Is("FROM")) toks.Insert(1, new Tok(TK.Word, "FROM"));
        if (k.Is("INSERT") && Depth0(toks, 2, "EXEC", "EXECUTE") is int ex && ex > 0) { InsertExec(toks, ex, f); return; }
        Query(toks, f);
    }

    // SELECT ... INTO t: a new table with the declared types of the query's columns, then its rows.
    void SelectInto(List<Tok> toks, int into, Frame f)
    {
        var (name, after) = ObjName(toks, into + 1);
        var sel = toks.Take(into).Concat(toks.Skip(after)).ToList();
        var (sql, cmd) = Command(sel, f);
        using (cmd)
        {
            var defs = Guard(sql, sel, () =>
            {
                int rc = SQLitePCL.raw.sqlite3_prepare_v2(conn.Handle, sql, out var stmt);
                if (rc != 0) throw new SqliteException(SQLitePCL.raw.sqlite3_errmsg(conn.Handle).utf8_to_string(), rc);
                var d = new List<string>();
                for (int i = 0; i < SQLitePCL.raw.sqlite3_column_count(stmt); i++)
                {
                    string type = SQLitePCL.raw.sqlite3_column_decltype(stmt, i).utf8_to_string() ?? "";
                    d.Add(Q(SQLitePCL.raw.sqlite3_column_name(stmt, i).utf8_to_string()) + " " + type
                        + (ColType.FromDecl(type)?.T is Ty.NVarChar or Ty.Guid ? " COLLATE NOCASE" : ""));
                }
                SQLitePCL.raw.sqlite3_finalize(stmt);
                return d;
            });
            string create = "CREATE " + (name.StartsWith('#') ? "TEMP " : "") + "TABLE " + Q(name) + " (" + string.Join(", ", defs) + ")";
            Guard(create, toks, () => { Run(create); return 0; });
            cmd.CommandText = "INSERT INTO " + Q(name) + " " + sql;
            rowcount = Guard(cmd.CommandText, toks, () => cmd.ExecuteNonQuery());
        }
        if (!name.StartsWith('#')) { Bump(); Sync(); }
        Done(f, 0xC3, rowcount);
        lastError = 0;
    }

    static int Depth0(List<Tok> t, int from, params string[] words)
    {
        int d = 0;
        for (int i = from; i < t.Count; i++)
        {
            if (t[i].Op("(")) d++; else if (t[i].Op(")")) d--;
            else if (d == 0 && t[i].Is(words)) return i;
        }
        return -1;
    }

    // Runs a statement; a query's rows go to the client (or to rows when given).
    void Query(List<Tok> toks, Frame f, List<object[]> into = null)
    {
        var (sql, cmd) = Command(toks, f);
        using (cmd)
            Guard(sql, toks, () =>
            {
                int changes = SQLitePCL.raw.sqlite3_total_changes(conn.Handle);
                using var r = cmd.ExecuteReader();
                if (r.FieldCount > 0)
                {
                    var rows = new List<object[]>();
                    while (r.Read())
                    {
                        var row = new object[r.FieldCount];
                        for (int i = 0; i < row.Length; i++) row[i] = Value(r, i);
                        rows.Add(row);
                    }
                    rowcount = rows.Count;
                    if (into != null || captureRows != null) { (into ?? captureRows).AddRange(rows); return 0; }
                    if (f.W != null)
                    {
                        var names = Enumerable.Range(0, r.FieldCount).Select(r.GetName).ToArray();
                        var cols = Columns(sql, names, rows, ItemTypes(toks, f));
                        if (fmtOnly) rows.Clear();
                        f.W.Result(cols, rows, browse);
                        Done(f, 0xC1, rows.Count);
                    }
                }
                else
                {
                    r.Close();
                    rowcount = SQLitePCL.raw.sqlite3_total_changes(conn.Handle) - changes;   // with the rows a view's triggers change
                    string first = toks[0].Is("WITH") ? toks[Depth0(toks, 1, "INSERT", "UPDATE", "DELETE", "SELECT")].Up : toks[0].Up;
                    int code = first switch { "INSERT" => 0xC3, "DELETE" => 0xC4, "UPDATE" => 0xC5, _ => 0 };
                    if (code != 0) Done(f, code, rowcount);
                }
                lastError = 0;
                return 0;
            });
    }

    void Done(Frame f, int cmd, long count) => f.W?.Done(f.InProc ? (byte)0xFF : (byte)0xFD, nocount ? 0x01 : 0x11, cmd, count);

    // Column types: the declared type of a table column, else what the values are.
    // The types a SELECT's items name: a variable, CAST/CONVERT to a type, an N'' literal, SUM/MIN/MAX/AVG of
    // a decimal or money column.
    static ColType[] ItemTypes(List<Tok> t, Frame f)
    {
        if (!t[0].Is("SELECT")) return null;
        int i = 1;
        if (i < t.Count && t[i].Is("DISTINCT", "ALL")) i++;
        if (i < t.Count && t[i].Is("TOP")) i = t[i + 1].Op("(") ? Lexer.Close(t, i + 1) + 1 : i + 2;
        int end = i, d = 0;
        for (; end < t.Count; end++)
        {
            if (t[end].Op("(") || t[end].Is("CASE")) d++;
            else if (t[end].Op(")") || (t[end].Is("END") && d > 0)) d--;
            else if (d == 0 && t[end].Is("FROM", "INTO", "WHERE", "GROUP", "ORDER", "UNION", "HAVING", "EXCEPT", "INTERSECT")) break;
        }
        if (end < t.Count && t[end].Is("UNION", "EXCEPT", "INTERSECT")) return null;
        var items = Lexer.Split(t, i, end);
        var r = new ColType[items.Count];
        for (int k = 0; k < items.Count; k++)
        {
            var it = items[k];
            int n = it.Count;
            if (n >= 2 && it[n - 2].Is("AS")) n -= 2;
            else if (n >= 2 && (it[n - 1].K == TK.Quoted || (it[n - 1].K == TK.Word && !it[n - 1].Is("END")) || it[n - 1].K == TK.Str) && !it[n - 2].Op(".") && !it[n - 2].K.Equals(TK.Op)) n -= 1;
            int a0 = n > 5 && it[0].Is("ISNULL", "COALESCE") && it[1].Op("(") ? 2 : 0;
            if (n - a0 >= 4 && it[a0].Is("SUM", "MIN", "MAX", "AVG") && it[a0 + 1].Op("(") && it[Lexer.Close(it, a0 + 1) - 1].IsName)
            {
                int c = Lexer.Close(it, a0 + 1);
                bool plain = c - a0 - 2 == 1 || (c - a0 - 2 == 3 && it[a0 + 3].Op("."));
                lock (vlock)
                    if (plain && colTypes.TryGetValue(it[c - 1].T, out var ct) && ct != null && (ct.T == Ty.Decimal || ct.T == Ty.Money)) r[k] = ct;
            }
            if (n == 1 && it[0].K == TK.Var && f.Vars.TryGetValue(it[0].T, out var v)) r[k] = v.Type;
            else if (n == 1 && it[0].K == TK.Str) r[k] = ColType.NVarChar;
            else if (n > 3 && it[0].Is("CAST", "TRY_CAST", "CONVERT", "TRY_CONVERT") && it[1].Op("(") && Lexer.Close(it, 1) == n - 1)
            {
                List<Tok> type;
                if (it[0].Is("CAST", "TRY_CAST"))
                {
                    int dd = 0, asAt = -1;
                    for (int j = 2; j < n - 1; j++) { if (it[j].Op("(")) dd++; else if (it[j].Op(")")) dd--; else if (dd == 0 && it[j].Is("AS")) asAt = j; }
                    type = asAt < 0 ? new() : it.GetRange(asAt + 1, n - 2 - asAt);
                }
                else type = Lexer.Split(it, 2, n - 1)[0];
                r[k] = ColType.FromDecl(string.Concat(type.Select(x => x.T)));
            }
        }
        return r;
    }

    Column[] Columns(string sql, string[] names, List<object[]> rows, ColType[] hints = null)
    {
        var decl = new string[names.Length];
        var table = new string[names.Length];
        var origin = new string[names.Length];
        if (SQLitePCL.raw.sqlite3_prepare_v2(conn.Handle, sql, out var stmt) == 0)
        {
            for (int i = 0; i < decl.Length; i++)
            {
                decl[i] = SQLitePCL.raw.sqlite3_column_decltype(stmt, i).utf8_to_string();
                if (!browse) continue;
                table[i] = SQLitePCL.raw.sqlite3_column_table_name(stmt, i).utf8_to_string();
                origin[i] = SQLitePCL.raw.sqlite3_column_origin_name(stmt, i).utf8_to_string();
            }
            SQLitePCL.raw.sqlite3_finalize(stmt);
        }
        var keys = new Dictionary<string, (HashSet<string> pk, string identity)>(StringComparer.OrdinalIgnoreCase);
        foreach (var tn in table.Where(x => x != null).Distinct())
        {
            var pk = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            string identity = null;
            using var c = conn.CreateCommand();
            c.CommandText = "SELECT name, type, pk FROM pragma_table_info(@t) WHERE pk > 0";
            c.Parameters.AddWithValue("@t", tn);
            using (var r = c.ExecuteReader()) while (r.Read()) { pk.Add(r.GetString(0)); if (r.GetString(1) == "INTEGER") identity = r.GetString(0); }
            keys[tn] = (pk, pk.Count == 1 ? identity : null);
        }
        var cols = new Column[names.Length];
        for (int i = 0; i < cols.Length; i++)
        {
            // SQLite names INT, INTEGER, REAL, TEXT and BLOB in capitals (and so types SELECT ... INTO makes): REAL is float
            var ct = ColType.FromDecl(decl[i] is "REAL" ? "float" : decl[i]) ?? (hints != null && i < hints.Length ? hints[i] : null);
            bool anyLong = false, anyDouble = false, anyStr = false, anyBlob = false, allDates = true, big = false, max = false;
            foreach (var row in rows)
            {
                switch (row[i])
                {
                    case long l: anyLong = true; big |= l > int.MaxValue || l < int.MinValue; break;
                    case double: anyDouble = true; break;
                    case string s: anyStr = true; max |= s.Length > 4000; allDates &= s.Length == 23 && s[4] == '-' && s[10] == ' ' && s[19] == '.' && Conv.TryDate(s, out _); break;
                    case byte[] b: anyBlob = true; max |= b.Length > 8000; break;
                }
            }
            if (ct == null)
                ct = anyBlob ? ColType.VarBinary : anyStr ? (allDates && !anyLong && !anyDouble ? ColType.DateTime : ColType.NVarChar)
                    : anyDouble ? ColType.Float : ColType.Int;
            if (ct.T == Ty.Int && big) ct = ColType.BigInt;
            cols[i] = new Column(names[i], ct) { Max = max || (ct.T == Ty.VarBinary && anyBlob), Table = table[i], Origin = origin[i] };
            if (table[i] != null && keys.TryGetValue(table[i], out var k))
            {
                cols[i].Key = k.pk.Contains(origin[i]);
                cols[i].Identity = origin[i].Equals(k.identity, StringComparison.OrdinalIgnoreCase);
            }
        }
        return cols;
    }

    void AssignSelect(List<Tok> toks, int at, Frame f)
    {
        int d = 0, end = toks.Count;
        for (int i = at; i < toks.Count; i++)
        {
            if (toks[i].Op("(") || toks[i].Is("CASE")) d++;
            else if (toks[i].Op(")") || (toks[i].Is("END") && d > 0)) d--;
            else if (d == 0 && toks[i].Is("FROM", "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "OPTION")) { end = i; break; }
        }
        var targets = new List<string>();
        var t = toks.Take(at).ToList();
        foreach (var item in Lexer.Split(toks, at, end))
        {
            if (item.Count < 3 || item[0].K != TK.Var || !item[1].Op("=")) throw new SqlError(141, "A SELECT statement that assigns a value to a variable must not be combined with data-retrieval operations.");
            if (targets.Count > 0) t.Add(new Tok(TK.Op, ","));
            targets.Add(item[0].T);
            t.AddRange(item.Skip(2));
        }
        t.AddRange(toks.Skip(end));
        var rows = new List<object[]>();
        Query(t, f, rows);
        foreach (var row in rows)
            for (int i = 0; i < targets.Count; i++)
            {
                if (!f.Vars.TryGetValue(targets[i], out var v)) throw Undeclared(targets[i]);
                v.Value = Coerce(v.Type, v.Decl, row[i]);
            }
    }

    void InsertExec(List<Tok> toks, int ex, Frame f)
    {
        var e = (ExecStmt)Parser.Body(toks.Skip(ex).ToList())[0];
        var rows = new List<object[]>();
        var saved = captureRows; captureRows = rows;
        try { ExecProc(e, f); } finally { captureRows = saved; }
        var head = toks.Take(ex).ToList();
        foreach (var row in rows)
        {
            var vals = new List<Tok>(head) { new(TK.Word, "VALUES"), new(TK.Op, "(") };
            var pf = new Frame();
            for (int i = 0; i < row.Length; i++)
            {
                if (i > 0) vals.Add(new Tok(TK.Op, ","));
                pf.Vars["iv" + i] = new Var { Type = ColType.NVarChar, Value = row[i] };
                vals.Add(new Tok(TK.Var, "iv" + i));
            }
            vals.Add(new Tok(TK.Op, ")"));
            var (sql, cmd) = Command(vals, pf);
            using (cmd) Guard(sql, vals, () => cmd.ExecuteNonQuery());
        }
        rowcount = rows.Count;
        Done(f, 0xC3, rows.Count);
    }

    List<object[]> captureRows;     // INSERT ... EXEC: where the procedure's rows go

    // ---- variables ----

    internal static object Coerce(ColType ct, string decl, object v)
    {
        if (v == null) return null;
        switch (ct.T)
        {
            case Ty.Int: case Ty.BigInt: case Ty.SmallInt: case Ty.TinyInt: case Ty.Bit:
                {
                    var x = Conv.To(ct, v);
                    if (x == null) throw new SqlError(245, "Conversion failed when converting the value '" + Conv.Text(v) + "' to data type " + ct.Decl + ".", true);
                    return ct.T == Ty.Bit ? ((long)x != 0 ? 1L : 0L) : x;
                }
            case Ty.Float: case Ty.Decimal: case Ty.Money:
                {
                    var x = Conv.Num(v);
                    if (x == null) throw new SqlError(8114, "Error converting data type nvarchar to numeric.", true);
                    if (ct.T == Ty.Float) return x;
                    return (double)Math.Round((decimal)x.Value, ct.T == Ty.Money ? 4 : ct.S);
                }
            case Ty.DateTime:
                if (!Conv.TryDate(v, out var d)) throw new SqlError(241, "Conversion failed when converting date and/or time from character string.", true);
                return Conv.DateText(d);
            case Ty.Guid:
                if (!Guid.TryParse(Conv.Text(v), out var g)) throw new SqlError(8169, "Conversion failed when converting from a character string to uniqueidentifier.", true);
                return g.ToString().ToUpperInvariant();
            case Ty.VarBinary: return v is byte[] ? v : System.Text.Encoding.Unicode.GetBytes(Conv.Text(v));
            case Ty.Time:
                if (Conv.To(ct, v) is not TimeSpan ts) throw new SqlError(241, "Conversion failed when converting date and/or time from character string.", true);
                return Conv.ToSqlite(ts);
            default:
                {
                    string s = Conv.Text(v);
                    var m = decl == null ? null : System.Text.RegularExpressions.Regex.Match(decl, @"\(\s*(\d+)\s*\)");
                    if (m != null && m.Success && int.Parse(m.Groups[1].Value) is int n && s.Length > n) s = s[..n];
                    return s;
                }
        }
    }

    // ---- procedures and functions ----

    internal Module FindModule(string name)
    {
        lock (vlock) if (modules.TryGetValue(name, out var m)) return m;
        string kind = null, src = null;
        using (var c = conn.CreateCommand())
        {
            c.CommandText = "SELECT kind, source FROM __modules WHERE name = @n";
            c.Parameters.AddWithValue("@n", name);
            using var r = c.ExecuteReader();
            if (r.Read()) { kind = r.GetString(0); src = r.GetString(1); }
        }
        if (src == null) return name.Contains('.') ? FindModule(name[(name.IndexOf('.') + 1)..]) : null;
        var mod = ParseModule(kind, src);
        lock (vlock) modules[name] = mod;
        return mod;
    }

    static Module ParseModule(string kind, string src)
    {
        var t = Lexer.Lex(src);
        int p = 1;
        if (t[p].Is("OR")) p += 2;
        p++;
        var parts = new List<string>();
        while (p < t.Count && t[p].IsName) { parts.Add(t[p++].T); if (p < t.Count && t[p].Op(".")) p++; else break; }
        var m = new Module { Name = Parser.ModuleName(parts), Kind = kind };
        if (kind == "T") return m;
        bool paren = p < t.Count && t[p].Op("(");
        if (paren) p++;
        while (p < t.Count && t[p].K == TK.Var)
        {
            var prm = new Param { Name = t[p++].T };
            if (t[p].Is("AS")) p++;
            prm.Decl = t[p++].T;
            if (t[p].Op("(")) { int c = Lexer.Close(t, p); prm.Decl += string.Concat(t.GetRange(p, c - p + 1).Select(x => x.T)); p = c + 1; }
            if (t[p].Is("VARYING")) p++;
            if (t[p].Op("="))
            {
                int st = ++p, d = 0;
                while (p < t.Count && !(d == 0 && (t[p].Op(",") || t[p].Op(")") || t[p].Is("OUTPUT", "OUT", "READONLY", "AS")))) { if (t[p].Op("(")) d++; else if (t[p].Op(")")) d--; p++; }
                prm.Default = t.GetRange(st, p - st);
            }
            if (t[p].Is("OUTPUT", "OUT")) { prm.Output = true; p++; }
            if (t[p].Is("READONLY")) p++;
            m.Params.Add(prm);
            if (t[p].Op(",")) p++;
        }
        if (paren && p < t.Count && t[p].Op(")")) p++;
        if (kind == "F")
        {
            if (!t[p].Is("RETURNS")) throw new SqlError(102, "Incorrect syntax near '" + t[p].T + "' in function " + m.Name + ".");
            p++;
            if (t[p].Is("TABLE")) m.Returns = "table";
            else if (t[p].K == TK.Var) throw new SqlError(50000, "Multi-statement table functions are not supported by this server.");
            else
            {
                m.Returns = t[p++].T;
                if (t[p].Op("(")) { int c = Lexer.Close(t, p); m.Returns += string.Concat(t.GetRange(p, c - p + 1).Select(x => x.T)); p = c + 1; }
            }
        }
        if (t[p].Is("WITH")) while (!t[p].Is("AS") || t[p - 1].Is("EXECUTE", "EXEC")) p++;
        while (p < t.Count && !t[p].Is("AS")) p++;
        p++;
        var body = t.GetRange(p, t.Count - p);
        if (m.Returns == "table")
        {
            if (body.Count > 0 && body[0].Is("RETURN")) body.RemoveAt(0);
            if (body.Count > 0 && body[0].Op("(") && Lexer.Close(body, 0) == body.Count - 1) body = body.GetRange(1, body.Count - 2);
            m.Inline = body;
        }
        else m.Body = Parser.Body(body);
        return m;
    }

    void SaveModule(ModuleStmt s)
    {
        var m = ParseModule(s.Kind, s.Source);
        using (var c = conn.CreateCommand())
        {
            c.CommandText = "INSERT OR REPLACE INTO __modules (name, kind, source) VALUES (@n, @k, @s)";
            c.Parameters.AddWithValue("@n", m.Name);
            c.Parameters.AddWithValue("@k", s.Kind);
            c.Parameters.AddWithValue("@s", s.Source);
            c.ExecuteNonQuery();
        }
        Bump();
        Sync();
    }

    Frame Call(Module m, List<(string Name, object Value)> args, TdsWriter w)
    {
        if (m.Kind != "P") throw new SqlError(2812, "'" + m.Name + "' is not a stored procedure.");
        var pf = new Frame { W = w, InProc = true, Proc = m.Name };
        int pos = 0;
        foreach (var a in args)
            if (a.Name != null && !m.Params.Any(p => p.Name.Equals(a.Name, StringComparison.OrdinalIgnoreCase)))
                throw new SqlError(8145, "@" + a.Name + " is not a parameter for procedure " + m.Name + ".");
        foreach (var p in m.Params)
        {
            var ct = ColType.FromDecl(p.Decl) ?? ColType.NVarChar;
            int ai = args.FindIndex(a => a.Name != null && a.Name.Equals(p.Name, StringComparison.OrdinalIgnoreCase));
            if (ai < 0 && pos < args.Count && args[pos].Name == null) ai = pos++;
            object v;
            if (ai >= 0 && !(args[ai].Value is Tok dt && dt.Is("DEFAULT"))) v = args[ai].Value;
            else if (p.Default != null) v = Eval(p.Default, pf);
            else if (p.Output) v = null;
            else throw new SqlError(201, "Procedure or function '" + m.Name + "' expects parameter '@" + p.Name + "', which was not supplied.");
            pf.Vars[p.Name] = new Var { Type = ct, Decl = p.Decl, Value = Coerce(ct, p.Decl, v) };
        }
        bool saved = nocount;
        try { ExecList(m.Body, pf); }
        catch (SqlError e) { e.Proc ??= m.Name; throw; }
        finally { nocount = saved; }
        return pf;
    }

    object CallFunction(Module m, object[] args)
    {
        var f = new Frame { InProc = true, Proc = m.Name };
        for (int i = 0; i < m.Params.Count; i++)
        {
            var p = m.Params[i];
            var ct = ColType.FromDecl(p.Decl) ?? ColType.NVarChar;
            object v = i < args.Length && args[i] is not DBNull ? args[i] : null;
            f.Vars[p.Name] = new Var { Type = ct, Decl = p.Decl, Value = Coerce(ct, p.Decl, v) };
        }
        ExecList(m.Body, f);
        var rt = ColType.FromDecl(m.Returns) ?? ColType.NVarChar;
        return Coerce(rt, m.Returns, f.Return) ?? DBNull.Value;
    }

    void ExecProc(ExecStmt e, Frame f)
    {
        if (e.Dynamic != null)
        {
            RunText(Conv.Text(Eval(e.Dynamic, f)) ?? "", new Frame { W = f.W, InProc = f.InProc, Proc = f.Proc });
            return;
        }
        var w = f.W;
        if (e.Proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
        {
            var vals = e.Args.Skip(2).Select(a =>
            {
                var vt = a.OutVar != null && f.Vars.TryGetValue(a.OutVar, out var ov) ? ov : null;
                return new RpcParam { Name = a.Name ?? "", Output = a.OutVar != null, Value = Eval(a.Value, f), Type = vt?.Type, Decl = vt?.Decl };
            }).ToList();
            var sf = ExecuteSql(Conv.Text(Eval(e.Args[0].Value, f)), e.Args.Count > 1 ? Conv.Text(Eval(e.Args[1].Value, f)) : null, vals, w);
            foreach (var a in e.Args.Skip(2).Where(a => a.OutVar != null && a.Name != null))
                if (f.Vars.TryGetValue(a.OutVar, out var v)) v.Value = Coerce(v.Type, v.Decl, sf.Vars[a.Name].Value);
            return;
        }
        var m = FindModule(e.Proc) ?? throw new SqlError(2812, "Could not find stored procedure '" + e.Proc + "'.");
        var args = e.Args.Select(a => (a.Name, a.Value.Count == 1 && a.Value[0].Is("DEFAULT") ? (object)a.Value[0] : Eval(a.Value, f))).ToList();
        var pf = Call(m, args, w);
        for (int i = 0; i < e.Args.Count; i++)
        {
            var a = e.Args[i];
            if (a.OutVar == null) continue;
            var p = a.Name != null ? m.Params.First(x => x.Name.Equals(a.Name, StringComparison.OrdinalIgnoreCase)) : m.Params[i];
            if (!f.Vars.TryGetValue(a.OutVar, out var v)) throw Undeclared(a.OutVar);
            v.Value = Coerce(v.Type, v.Decl, pf.Vars[p.Name].Value);
        }
        if (e.RetVar != null)
        {
            if (!f.Vars.TryGetValue(e.RetVar, out var rv)) throw Undeclared(e.RetVar);
            rv.Value = (long)Status(pf.Return);
        }
        f.W?.Done(0xFE, 0x01, 0, 0);
    }

    void Raise(RaiseStmt r, Frame f)
    {
        if (r.Throw && r.Args.Count == 0)
        {
            if (Caught == null) throw new SqlError(10704, "To rethrow an error, a THROW statement must be used inside a CATCH block.");
            throw Caught;
        }
        var vals = r.Args.Select(a => Eval(a, f)).ToList();
        if (r.Throw) throw new SqlError((int)(Conv.Num(vals[0]) ?? 50000), Conv.Text(vals[1]), false, 16);
        string msg = vals[0] is long id ? "Error " + id : Conv.Text(vals[0]) ?? "";
        int ai = 3;
        msg = System.Text.RegularExpressions.Regex.Replace(msg, @"%[-+ 0#]*\d*(?:\.\d+)?(?:h|l)?([disuoxX])", _ => ai < vals.Count ? Conv.Text(vals[ai++]) : "(null)");
        byte sev = (byte)(Conv.Num(vals.ElementAtOrDefault(1)) ?? 16);
        if (sev <= 10) { f.W?.Message(false, 50000, sev, msg, f.Proc, 1); return; }
        throw new SqlError(vals[0] is long n ? (int)n : 50000, msg, false, sev);
    }

    // ---- transactions ----

    public void Tran(string op, string name, TdsWriter w)
    {
        byte[] Desc() => BitConverter.GetBytes(tranId);
        switch (op)
        {
            case "BEGIN":
                if (tranCount == 0)
                {
                    Guard("BEGIN", new(), () => { Run("BEGIN IMMEDIATE"); return 0; });
                    tranId++; savepoints.Clear();
                    w?.EnvChange(8, Desc(), Array.Empty<byte>());
                }
                tranCount++;
                break;
            case "COMMIT":
                if (tranCount == 0) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
                if (--tranCount == 0) { Guard("COMMIT", new(), () => { Run("COMMIT"); return 0; }); w?.EnvChange(9, Array.Empty<byte>(), Desc()); }
                break;
            case "ROLLBACK":
                if (!string.IsNullOrEmpty(name) && savepoints.Contains(name, StringComparer.OrdinalIgnoreCase)) { Run("ROLLBACK TO \"" + name + "\""); break; }
                if (tranCount == 0) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
                Run("ROLLBACK");
                tranCount = 0;
                w?.EnvChange(10, Array.Empty<byte>(), Desc());
                break;
            case "SAVE":
                if (tranCount == 0) throw new SqlError(628, "Cannot issue SAVE TRANSACTION when there is no active transaction.");
                Run("SAVEPOINT \"" + name + "\"");
                savepoints.Add(name);
                break;
        }
    }

    // ---- BACKUP DATABASE ... TO DISK = 'path' / RESTORE DATABASE ... FROM DISK = 'path': a copy of the database file ----

    void Backup(List<Tok> toks, Frame f)
    {
        bool restore = toks[0].Is("RESTORE");
        int disk = Depth0(toks, 1, "DISK");
        if (!toks[1].Is("DATABASE") || disk < 0 || !toks[disk + 1].Op("="))
            throw new SqlError(3013, (restore ? "RESTORE" : "BACKUP") + " of this kind is not supported by this server (DATABASE ... DISK = 'path').");
        int end = disk + 2;
        while (end < toks.Count && !toks[end].Op(",") && !toks[end].Is("WITH")) end++;
        string path = Conv.Text(Eval(toks.GetRange(disk + 2, end - disk - 2), f)).Replace('\\', '/');
        string word = restore ? "RESTORE" : "BACKUP";
        try
        {
            if (restore)
            {
                if (!File.Exists(path)) throw new SqlError(3201, "Cannot open backup device '" + path + "'. Operating system error 2(The system cannot find the file specified.).");
                if (tranCount > 0) throw new SqlError(3021, "Cannot perform a backup or restore operation within a transaction.");
                using var src = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = path, Mode = SqliteOpenMode.ReadOnly, Pooling = false }.ToString());
                src.Open();
                try { using var c = src.CreateCommand(); c.CommandText = "SELECT count(*) FROM sqlite_master"; c.ExecuteScalar(); }
                catch (SqliteException) { throw new SqlError(3241, "The media family on device '" + path + "' is incorrectly formed. SQL Server cannot process this media family."); }
                src.BackupDatabase(conn);
                Bump();
                Sync();
            }
            else
            {
                var dir = Path.GetDirectoryName(Path.GetFullPath(path));
                if (!Directory.Exists(dir)) throw new SqlError(3201, "Cannot open backup device '" + path + "'. Operating system error 3(The system cannot find the path specified.).");
                if (File.Exists(path)) File.Delete(path);
                using var dest = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = path, Pooling = false }.ToString());
                dest.Open();
                conn.BackupDatabase(dest);
            }
        }
        catch (SqlError e) { f.W?.Message(true, e.Number, 16, e.Message, null, 1); throw new SqlError(3013, word + " DATABASE is terminating abnormally."); }
        catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is SqliteException)
        {
            f.W?.Message(true, 3201, 16, "Cannot open backup device '" + path + "'. " + e.Message, null, 1);
            throw new SqlError(3013, word + " DATABASE is terminating abnormally.");
        }
        f.W?.Message(false, restore ? 3014 : 3014, 0, word + " DATABASE successfully processed.", null, 1);
        rowcount = 0;
    }
}
