// SQL Server stand-in: splits T-SQL into statements (control flow, variables, procedures) for Engine.
namespace SqlServer;

abstract class Stmt { }
sealed class SqlStmt : Stmt { public List<Tok> T; }
sealed class Block : Stmt { public List<Stmt> Body = new(); }
sealed class IfStmt : Stmt { public List<Tok> Cond; public Stmt Then, Else; }
sealed class WhileStmt : Stmt { public List<Tok> Cond; public Stmt Body; }
sealed class DeclareStmt : Stmt { public string Name, Type; public List<Tok> Init, Table; }
sealed class SetStmt : Stmt { public string Var, Op; public List<Tok> Expr; }
sealed class OptionStmt : Stmt { public List<Tok> T; }
sealed class ExecArg { public string Name, OutVar; public List<Tok> Value; }
sealed class ExecStmt : Stmt { public string RetVar, Proc; public List<Tok> Dynamic; public List<ExecArg> Args = new(); }
sealed class ReturnStmt : Stmt { public List<Tok> Expr; }
sealed class TranStmt : Stmt { public string Op, Name; }
sealed class TryStmt : Stmt { public Block Try, Catch; }
sealed class RaiseStmt : Stmt { public List<List<Tok>> Args; public bool Throw; }
sealed class PrintStmt : Stmt { public List<Tok> Expr; }
sealed class ModuleStmt : Stmt { public string Name, Kind, Source; }
sealed class JumpStmt : Stmt { public bool Break; }

sealed class Parser
{
    readonly List<Tok> t; readonly string src; int p;
    public Parser(string text) { src = text; t = Lexer.Lex(text); }
    Parser(List<Tok> toks) { t = toks; src = ""; }

    public static readonly HashSet<string> Starts = new(StringComparer.OrdinalIgnoreCase)
    {
        "SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "SET", "IF", "ELSE", "WHILE", "BEGIN", "END", "RETURN", "EXEC", "EXECUTE",
        "CREATE", "DROP", "ALTER", "TRUNCATE", "PRINT", "RAISERROR", "THROW", "MERGE", "BREAK", "CONTINUE", "USE", "BACKUP", "RESTORE",
        "COMMIT", "ROLLBACK", "SAVE", "GO", "WAITFOR", "DBCC",
    };

    Tok Cur => p < t.Count ? t[p] : null;
    Tok Next => p + 1 < t.Count ? t[p + 1] : null;
    bool At(string w) => Cur != null && Cur.Is(w);
    bool Boundary => Cur == null || Cur.Op(";") || (Cur.K == TK.Word && Starts.Contains(Cur.T));
    SqlError Syntax() => new(102, "Incorrect syntax near '" + (Cur?.T ?? "end of batch") + "'.");

    public List<Stmt> All()
    {
        var r = new List<Stmt>();
        while (true)
        {
            while (Cur != null && Cur.Op(";")) p++;
            if (Cur == null) return r;
            // a batch that begins with a procedure's name runs that procedure
            if (r.Count == 0 && p == 0 && Cur.IsName && !Starts.Contains(Cur.T) && !Cur.Is("WITH")) { r.Add(Exec()); continue; }
            r.Add(Statement());
        }
    }

    public static List<Stmt> Body(List<Tok> toks) => new Parser(toks).All();

    Block Until(string second)
    {
        var b = new Block();
        while (true)
        {
            while (Cur != null && Cur.Op(";")) p++;
            if (Cur == null) throw new SqlError(102, "Incorrect syntax: missing END.");
            if (At("END") && (second == null || (Next != null && Next.Is(second)))) { p += second == null ? 1 : 2; return b; }
            b.Body.Add(Statement());
        }
    }

    Stmt Statement()
    {
        var k = Cur ?? throw Syntax();
        if (k.Is("ELSE", "END")) throw Syntax();
        if (k.Is("BEGIN"))
        {
            if (Next != null && Next.Is("TRAN", "TRANSACTION", "DISTRIBUTED"))
            {
                p += Next.Is("DISTRIBUTED") ? 3 : 2;
                return new TranStmt { Op = "BEGIN", Name = TranName() };
            }
            if (Next != null && Next.Is("TRY"))
            {
                p += 2;
                var tr = Until("TRY");
                while (Cur != null && Cur.Op(";")) p++;
                if (!(At("BEGIN") && Next != null && Next.Is("CATCH"))) throw Syntax();
                p += 2;
                return new TryStmt { Try = tr, Catch = Until("CATCH") };
            }
            p++;
            return Until(null);
        }
        if (k.Is("IF") || k.Is("WHILE"))
        {
            p++;
            var cond = Expr(false);
            var body = Statement();
            if (k.Is("WHILE")) return new WhileStmt { Cond = cond, Body = body };
            int save = p;
            while (Cur != null && Cur.Op(";")) p++;
            Stmt els = null;
            if (At("ELSE")) { p++; els = Statement(); } else p = save;
            return new IfStmt { Cond = cond, Then = body, Else = els };
        }
        if (k.Is("DECLARE"))
        {
            p++;
            var b = new Block();
            while (true)
            {
                if (Cur?.K != TK.Var) throw Syntax();
                var d = new DeclareStmt { Name = Cur.T };
                p++;
                if (At("AS")) p++;
                if (At("TABLE")) { p++; int c = Lexer.Close(t, p); d.Table = t.GetRange(p, c - p + 1); p = c + 1; d.Type = "table"; }
                else if (At("CURSOR")) throw new SqlError(50000, "Cursors are not supported by this server.");
                else
                {
                    d.Type = Cur.T; p++;
                    if (Cur != null && Cur.Op("(")) { int c = Lexer.Close(t, p); d.Type += string.Concat(t.GetRange(p, c - p + 1).Select(x => x.T)); p = c + 1; }
                    if (Cur != null && Cur.Op("=")) { p++; d.Init = Expr(true); }
                }
                b.Body.Add(d);
                if (Cur != null && Cur.Op(",")) { p++; continue; }
                return b;
            }
        }
        if (k.Is("SET"))
        {
            p++;
            if (Cur?.K == TK.Var && Next != null && Next.K == TK.Op && Next.T is "=" or "+=" or "-=" or "*=" or "/=")
            {
                var s = new SetStmt { Var = Cur.T, Op = Next.T };
                p += 2;
                s.Expr = Expr(false);
                return s;
            }
            int st = p;
            while (!Boundary) p++;
            return new OptionStmt { T = t.GetRange(st, p - st) };
        }
        if (k.Is("EXEC", "EXECUTE")) { p++; return Exec(); }
        if (k.Is("RETURN")) { p++; return new ReturnStmt { Expr = Boundary ? null : Expr(false) }; }
        return Rest(k);
    }

    ExecStmt Exec()
    {
        {
            var e = new ExecStmt();
            if (Cur != null && Cur.Op("("))
            {
                int c = Lexer.Close(t, p);
                e.Dynamic = t.GetRange(p + 1, c - p - 1);
                p = c + 1;
                return e;
            }
            if (Cur?.K == TK.Var && Next != null && Next.Op("=")) { e.RetVar = Cur.T; p += 2; }
            if (Cur?.K == TK.Var) { e.Dynamic = new List<Tok> { Cur }; p++; return e; }
            e.Proc = NameAt();
            var args = Expr(false);
            if (args.Count > 0)
                foreach (var a in Lexer.Split(args, 0, args.Count))
                {
                    var x = new ExecArg();
                    int i = 0;
                    if (a.Count > 1 && a[0].K == TK.Var && a[1].Op("=")) { x.Name = a[0].T; i = 2; }
                    int end = a.Count;
                    if (end > i + 1 && a[end - 1].Is("OUTPUT", "OUT")) { end--; if (a[i].K == TK.Var) x.OutVar = a[i].T; }
                    x.Value = a.GetRange(i, end - i);
                    e.Args.Add(x);
                }
            return e;
        }
    }

    Stmt Rest(Tok k)
    {
        if (k.Is("COMMIT", "ROLLBACK"))
        {
            p++;
            if (At("TRAN") || At("TRANSACTION") || At("WORK")) p++;
            return new TranStmt { Op = k.Up, Name = TranName() };
        }
        if (k.Is("SAVE")) { p++; if (At("TRAN") || At("TRANSACTION")) p++; return new TranStmt { Op = "SAVE", Name = TranName() }; }
        if (k.Is("PRINT")) { p++; return new PrintStmt { Expr = Expr(false) }; }
        if (k.Is("RAISERROR"))
        {
            p++;
            if (Cur == null || !Cur.Op("(")) throw Syntax();
            int c = Lexer.Close(t, p);
            var r = new RaiseStmt { Args = Lexer.Split(t, p + 1, c) };
            p = c + 1;
            if (At("WITH")) { p++; while (Cur != null && (Cur.Is("NOWAIT", "LOG", "SETERROR") || Cur.Op(","))) p++; }
            return r;
        }
        if (k.Is("THROW"))
        {
            p++;
            var a = Expr(false);
            return new RaiseStmt { Throw = true, Args = a.Count == 0 ? new() : Lexer.Split(a, 0, a.Count) };
        }
        if (k.Is("BREAK", "CONTINUE")) { p++; return new JumpStmt { Break = k.Is("BREAK") }; }
        if (k.Is("GO")) { p++; return new Block(); }
        if (k.Is("USE")) { p += 2; return new Block(); }
        if (k.Is("CREATE", "ALTER"))
        {
            int q = p + 1;
            if (q + 1 < t.Count && t[q].Is("OR") && t[q + 1].Is("ALTER")) q += 2;
            if (q < t.Count && t[q].Is("PROC", "PROCEDURE", "FUNCTION", "TRIGGER"))
            {
                var m = new ModuleStmt { Kind = t[q].Is("FUNCTION") ? "F" : t[q].Is("TRIGGER") ? "T" : "P", Source = src[k.Pos..] };
                p = q + 1;
                m.Name = NameAt();
                p = t.Count;
                return m;
            }
            if (q < t.Count && t[q].Is("VIEW")) { var v = new SqlStmt { T = t.GetRange(p, t.Count - p) }; p = t.Count; return v; }
        }
        return new SqlStmt { T = Scan() };
    }

    string TranName()
    {
        if (Cur != null && (Cur.K == TK.Var || (Cur.IsName && !Starts.Contains(Cur.T)))) { var n = Cur.K == TK.Var ? "@" + Cur.T : Cur.T; p++; return n; }
        return "";
    }

    // A dotted name (proc or function) without its dbo. and database parts.
    string NameAt()
    {
        var parts = new List<string>();
        while (Cur != null && Cur.IsName) { parts.Add(Cur.T); p++; if (Cur != null && Cur.Op(".")) { p++; if (Cur != null && Cur.Op(".")) { p++; parts.Add("dbo"); } } else break; }
        if (parts.Count == 0) throw Syntax();
        return ModuleName(parts);
    }

    public static string ModuleName(List<string> parts)
    {
        if (parts.Count > 2) parts = parts.GetRange(parts.Count - 2, 2);
        if (parts.Count == 2 && parts[0].Equals("dbo", StringComparison.OrdinalIgnoreCase)) parts.RemoveAt(0);
        return string.Join(".", parts);
    }

    public static string ModuleName(string text)
    {
        var toks = Lexer.Lex(text);
        return ModuleName(toks.Where(x => x.IsName).Select(x => x.T).ToList());
    }

    // An expression up to the next statement (or comma at depth 0).
    List<Tok> Expr(bool comma)
    {
        int st = p, d = 0;
        while (Cur != null)
        {
            var k = Cur;
            if (k.Op("(") || k.Is("CASE")) d++;
            else if (k.Op(")") || (k.Is("END") && d > 0)) d--;
            else if (d == 0 && (k.Op(";") || (comma && k.Op(",")) || (k.K == TK.Word && Starts.Contains(k.T)))) break;
            p++;
        }
        return t.GetRange(st, p - st);
    }

    // A SELECT/INSERT/UPDATE/DELETE/DDL statement up to the next one.
    List<Tok> Scan()
    {
        int st = p, d = 0;
        string kind = Cur.Up;
        bool body = false, set = false;
        p++;
        while (Cur != null)
        {
            var k = Cur;
            if (k.Op("(") || k.Is("CASE")) d++;
            else if (k.Op(")") || (k.Is("END") && d > 0)) d--;
            else if (d == 0)
            {
                if (k.Op(";")) break;
                if (kind != "MERGE" && k.K == TK.Word && Starts.Contains(k.T))
                {
                    var prev = t[p - 1];
                    bool cont = false;
                    if (k.Is("SELECT") && prev.Is("UNION", "ALL", "EXCEPT", "INTERSECT")) cont = true;
                    else if (kind == "INSERT" && !body && k.Is("SELECT", "EXEC", "EXECUTE")) cont = body = true;
                    else if (kind == "UPDATE" && !set && k.Is("SET")) cont = set = true;
                    else if (kind == "WITH" && k.Is("SELECT", "INSERT", "UPDATE", "DELETE", "MERGE")) { kind = k.Up; cont = true; }
                    else if (kind == "ALTER" && (k.Is("ALTER", "DROP", "SET") || (k.Is("ROLLBACK") && prev.Is("WITH")))) cont = true;
                    else if (kind == "DELETE" && k.Is("SELECT") && prev.Is("AS")) cont = true;
                    if (!cont) break;
                }
            }
            p++;
        }
        return t.GetRange(st, p - st);
    }
}
