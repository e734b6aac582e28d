// SQL Server stand-in: T-SQL tokens, and the translation of one T-SQL statement into SQLite's SQL
// (names, literals, functions, TOP, string +, table hints, variables as SQLite parameters).
using System.Text;

namespace SqlServer;

enum TK { Word, Quoted, Str, Num, Var, Sys, Op, Blob }

sealed class Tok
{
    public TK K; public string T; public int Pos, End;
    public Tok(TK k, string t, int pos = -1, int end = -1) { K = k; T = t; Pos = pos; End = end; }
    public bool Is(string w) => K == TK.Word && string.Equals(T, w, StringComparison.OrdinalIgnoreCase);
    public bool Is(params string[] ws) => K == TK.Word && ws.Any(w => string.Equals(T, w, StringComparison.OrdinalIgnoreCase));
    public bool Op(string o) => K == TK.Op && T == o;
    public bool IsName => K == TK.Word || K == TK.Quoted;
    public string Up => T.ToUpperInvariant();
    public override string ToString() => K switch
    {
        TK.Quoted => "\"" + T.Replace("\"", "\"\"") + "\"",
        TK.Str => "'" + T.Replace("'", "''") + "'",
        TK.Var => "@" + T.ToLowerInvariant(),
        TK.Sys => "@@" + T,
        TK.Blob => "X'" + T + "'",
        _ => T,
    };
}

static class Lexer
{
    static bool IdStart(char c) => char.IsLetter(c) || c == '_' || c == '#';
    static bool IdPart(char c) => char.IsLetterOrDigit(c) || c == '_' || c == '#' || c == '$' || c == '@';

    public static List<Tok> Lex(string s)
    {
        var r = new List<Tok>();
        int i = 0, n = s.Length;
        while (i < n)
        {
            char c = s[i];
            int st = i;
            if (char.IsWhiteSpace(c)) { i++; continue; }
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
            if ((c == 'N' || c == 'n') && i + 1 < n && s[i + 1] == '\'') { i++; c = '\''; }
            if (c == '\'' || c == '[' || c == '"')
            {
                char close = c == '[' ? ']' : c;
                var sb = new StringBuilder();
                i++;
                while (true)
                {
                    if (i >= n) throw new SqlError(105, "Unclosed quotation mark after the character string '" + sb + "'.");
                    if (s[i] == close) { if (i + 1 < n && s[i + 1] == close) { sb.Append(close); i += 2; continue; } i++; break; }
                    sb.Append(s[i++]);
                }
                r.Add(new Tok(c == '\'' ? TK.Str : TK.Quoted, sb.ToString(), st, i));
                continue;
            }
            if (c == '@')
            {
                bool sys = i + 1 < n && s[i + 1] == '@';
                i += sys ? 2 : 1;
                int b = i;
                while (i < n && IdPart(s[i])) i++;
                r.Add(new Tok(sys ? TK.Sys : TK.Var, s[b..i], st, i));
                continue;
            }
            if (c == '0' && i + 1 < n && (s[i + 1] == 'x' || s[i + 1] == 'X'))
            {
                i += 2; int b = i;
                while (i < n && Uri.IsHexDigit(s[i])) i++;
                string h = s[b..i];
                r.Add(new Tok(TK.Blob, h.Length % 2 == 1 ? "0" + h : h, st, i));
                continue;
            }
            if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(s[i + 1])))
            {
                while (i < n && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                if (i < n && (s[i] == 'e' || s[i] == 'E') && i + 1 < n && (char.IsDigit(s[i + 1]) || ((s[i + 1] == '-' || s[i + 1] == '+') && i + 2 < n && char.IsDigit(s[i + 2]))))
                { i += 2; while (i < n && char.IsDigit(s[i])) i++; }
                r.Add(new Tok(TK.Num, s[st..i], st, i));
                continue;
            }
            if (IdStart(c))
            {
                while (i < n && IdPart(s[i])) i++;
                r.Add(new Tok(TK.Word, s[st..i], st, i));
                continue;
            }
            string two = i + 1 < n ? s.Substring(i, 2) : "";
            if (two is "<=" or ">=" or "<>" or "!=" or "!<" or "!>" or "||" or "+=" or "-=" or "*=" or "/=" or "->" or "::")
            {
                if (two == "->" && i + 2 < n && s[i + 2] == '>') two = "->>";
                i += two.Length;
                r.Add(new Tok(TK.Op, two, st, i));
                continue;
            }
            i++;
            r.Add(new Tok(TK.Op, c.ToString(), st, i));
        }
        return r;
    }

    public static string Join(IEnumerable<Tok> ts)
    {
        var sb = new StringBuilder();
        Tok prev = null;
        foreach (var t in ts)
        {
            if (prev != null && !(t.Op(".") || prev.Op(".") || t.Op(",") || t.Op(")") || prev.Op("(") || (t.Op("(") && prev.K == TK.Word))) sb.Append(' ');
            sb.Append(t);
            prev = t;
        }
        return sb.ToString();
    }

    // Index of the token that closes the parenthesis at open.
    public static int Close(List<Tok> t, int open)
    {
        int d = 0;
        for (int i = open; i < t.Count; i++)
        {
            if (t[i].Op("(")) d++;
            else if (t[i].Op(")") && --d == 0) return i;
        }
        throw new SqlError(102, "Incorrect syntax: missing ')'.");
    }

    // Splits t[from..to) at the commas of depth 0.
    public static List<List<Tok>> Split(List<Tok> t, int from, int to)
    {
        var r = new List<List<Tok>> { new() };
        int d = 0;
        for (int i = from; i < to; i++)
        {
            if (t[i].Op("(")) d++; else if (t[i].Op(")")) d--;
            if (d == 0 && t[i].Op(",")) { r.Add(new()); continue; }
            r[^1].Add(t[i]);
        }
        return r;
    }
}

// What a translation needs to know of the running session.
interface IContext
{
    ColType VarType(string name);           // declared type of a variable (null if undeclared)
    bool IsTableVar(string name);
    bool IsTable(string name);              // a table or view of that name exists
    bool IsFunction(string name);           // a T-SQL function of the schema
    bool IsTextColumn(string name);         // a column of that name holds text (and none holds numbers)
}

static class Translator
{
    static readonly HashSet<string> TextFuncs = new(StringComparer.OrdinalIgnoreCase)
    {
        "LTRIM", "RTRIM", "TRIM", "SUBSTRING", "REPLACE", "UPPER", "LOWER", "TSQL_LEFT", "TSQL_RIGHT", "STR", "CONCAT", "FORMAT",
        "REPLICATE", "SPACE", "REVERSE", "STUFF", "CHAR", "NCHAR", "DATENAME", "QUOTENAME", "NEWID",
    };

    static readonly Dictionary<string, string> Renames = new(StringComparer.OrdinalIgnoreCase)
    {
        ["ISNULL"] = "IFNULL", ["LEFT"] = "TSQL_LEFT", ["RIGHT"] = "TSQL_RIGHT", ["COUNT_BIG"] = "COUNT", ["STRING_AGG"] = "GROUP_CONCAT",
        ["SCOPE_IDENTITY"] = "LAST_INSERT_ROWID", ["SYSDATETIME"] = "GETDATE", ["GETUTCDATE"] = "TSQL_GETUTCDATE", ["ASCII"] = "UNICODE",
        ["LEN"] = "TSQL_LEN", ["DATALENGTH"] = "TSQL_DATALENGTH", ["FLOOR"] = "TSQL_FLOOR", ["CEILING"] = "TSQL_CEILING",
        ["ROUND"] = "TSQL_ROUND", ["POWER"] = "TSQL_POWER", ["SQRT"] = "TSQL_SQRT", ["CHAR"] = "TSQL_CHAR", ["NCHAR"] = "TSQL_CHAR",
    };

    static readonly HashSet<string> DateParts = new(StringComparer.OrdinalIgnoreCase) { "DATEADD", "DATEDIFF", "DATEPART", "DATENAME", "DATEDIFF_BIG" };

    // Table and proc names: drop dbo. and database prefixes, join a schema name with its table.
    public static List<Tok> Names(List<Tok> t, IContext cx, bool ddl = false)
    {
        var r = new List<Tok>();
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i];
            // db.dbo.x, db..x, dbo.x
            if (k.IsName && i + 3 < t.Count && t[i + 1].Op(".") && (t[i + 2].Op(".") || (t[i + 2].IsName && t[i + 2].T.Equals("dbo", StringComparison.OrdinalIgnoreCase) && t[i + 3].Op("."))))
            { i += t[i + 2].Op(".") ? 2 : 3; k = t[i]; }
            else if (k.IsName && k.T.Equals("dbo", StringComparison.OrdinalIgnoreCase) && i + 2 < t.Count && t[i + 1].Op(".") && t[i + 2].IsName && (r.Count == 0 || !r[^1].Op(".")))
            { i += 2; k = t[i]; }
            if (k.IsName && i + 2 < t.Count && t[i + 1].Op(".") && t[i + 2].IsName && (r.Count == 0 || !r[^1].Op(".")))
            {
                string joined = k.T + "." + t[i + 2].T;
                if (i + 3 < t.Count && t[i + 3].Op("(") && cx.IsFunction(joined)) { r.Add(new Tok(TK.Word, joined.Replace('.', '_'))); i += 2; continue; }
                if (ddl || cx.IsTable(joined)) { r.Add(new Tok(TK.Quoted, joined)); i += 2; continue; }
            }
            if (k.K == TK.Word && k.T.StartsWith('#')) k = new Tok(TK.Quoted, k.T);
            r.Add(k);
        }
        return r;
    }

    public static string Sql(List<Tok> t, IContext cx, ISet<string> vars) => Lexer.Join(Tokens(t, cx, vars));

    public static List<Tok> Tokens(List<Tok> t, IContext cx, ISet<string> vars)
    {
        t = Names(t, cx);
        t = Functions(t);
        t = Top(t);
        t = Output(t);
        t = Joins(t);
        t = Plus(t, cx);
        var r = new List<Tok>();
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i];
            // table hints: WITH (NOLOCK), (NOLOCK)
            if ((k.Is("WITH") && i + 2 < t.Count && t[i + 1].Op("(") && t[i + 2].Is("NOLOCK", "READPAST", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READUNCOMMITTED", "TABLOCK", "XLOCK", "NOWAIT", "INDEX", "PAGLOCK", "TABLOCKX"))
                || (k.Op("(") && i + 2 < t.Count && t[i + 1].Is("NOLOCK", "READPAST", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READUNCOMMITTED") && t[i + 2].Op(")")))
            { i = Lexer.Close(t, k.Op("(") ? i : i + 1); continue; }
            if (k.K == TK.Var)
            {
                if (cx.IsTableVar(k.T)) { r.Add(new Tok(TK.Quoted, "@" + k.T.ToLowerInvariant())); continue; }
                vars?.Add(k.T.ToLowerInvariant());
            }
            else if (k.K == TK.Sys)
            {
                if (k.T.Equals("IDENTITY", StringComparison.OrdinalIgnoreCase)) { r.AddRange(Lexer.Lex("LAST_INSERT_ROWID()")); continue; }
                string name = "__" + k.T.ToLowerInvariant();
                vars?.Add(name);
                r.Add(new Tok(TK.Var, name));
                continue;
            }
            else if (k.Is("CURRENT_TIMESTAMP")) { r.AddRange(Lexer.Lex("GETDATE()")); continue; }
            else if (k.Is("COLLATE") && i + 1 < t.Count && t[i + 1].IsName) { i++; continue; }
            r.Add(k);
        }
        return r;
    }

    // Functions whose T-SQL form SQLite lacks.
    static List<Tok> Functions(List<Tok> t)
    {
        var r = new List<Tok>();
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i];
            bool call = k.K == TK.Word && i + 1 < t.Count && t[i + 1].Op("(") && (r.Count == 0 || !r[^1].Op("."));
            if (call && k.Is("CAST", "TRY_CAST", "CONVERT", "TRY_CONVERT"))
            {
                int close = Lexer.Close(t, i + 1);
                var inner = Functions(t.GetRange(i + 2, close - i - 2));
                List<Tok> type, expr, rest = null;
                if (k.Is("CAST", "TRY_CAST"))
                {
                    int d = 0, asAt = -1;
                    for (int j = 0; j < inner.Count; j++)
                    {
                        if (inner[j].Op("(")) d++; else if (inner[j].Op(")")) d--;
                        else if (d == 0 && inner[j].Is("AS")) asAt = j;
                    }
                    if (asAt < 0) throw new SqlError(102, "Incorrect syntax near 'CAST'.");
                    expr = inner.GetRange(0, asAt); type = inner.GetRange(asAt + 1, inner.Count - asAt - 1);
                }
                else
                {
                    var parts = Lexer.Split(inner, 0, inner.Count);
                    type = parts[0]; expr = parts[1]; rest = parts.Count > 2 ? parts[2] : null;
                }
                r.Add(new Tok(TK.Word, k.Is("TRY_CAST", "TRY_CONVERT") ? "TSQL_TRY_CONVERT" : "TSQL_CONVERT")); r.Add(new Tok(TK.Op, "("));
                string tn = string.Concat(type.Select(x => x.T)).ToLowerInvariant();
                r.Add(new Tok(TK.Str, tn));
                r.Add(new Tok(TK.Op, ",")); r.AddRange(expr);
                // a money or decimal(p,s) value made text keeps its scale: the scale goes along
                var inner2 = expr.Count > 3 && expr[0].T.EndsWith("_CONVERT") && expr[2].K == TK.Str && Lexer.Close(expr, 1) == expr.Count - 1 ? ColType.FromDecl(expr[2].T) : null;
                if ((tn.Contains("char") || tn.Contains("text")) && inner2 != null && (inner2.T == Ty.Money || inner2.T == Ty.Decimal))
                {
                    r.Add(new Tok(TK.Op, ",")); r.AddRange(rest ?? new List<Tok> { new(TK.Word, "NULL") });
                    r.Add(new Tok(TK.Op, ",")); r.Add(new Tok(TK.Num, inner2.T == Ty.Money ? "2" : inner2.S.ToString()));
                }
                else if (rest != null) { r.Add(new Tok(TK.Op, ",")); r.AddRange(rest); }
                r.Add(new Tok(TK.Op, ")"));
                i = close;
                continue;
            }
            if (call && DateParts.Contains(k.T) && i + 2 < t.Count && t[i + 2].K == TK.Word)
            {
                r.Add(new Tok(TK.Word, "TSQL_" + k.T.ToUpperInvariant())); r.Add(t[i + 1]); r.Add(new Tok(TK.Str, t[i + 2].T.ToLowerInvariant()));
                i += 2;
                continue;
            }
            if (call && Renames.TryGetValue(k.T, out var nn)) { r.Add(new Tok(TK.Word, nn)); continue; }
            r.Add(k);
        }
        return r;
    }

    // SELECT [DISTINCT] TOP n ... becomes ... LIMIT n at the end of that SELECT.
    static List<Tok> Top(List<Tok> t)
    {
        for (int i = 0; i < t.Count; i++)
        {
            if (!t[i].Is("SELECT", "UPDATE", "DELETE")) continue;
            int j = i + 1;
            if (j < t.Count && t[j].Is("DISTINCT", "ALL")) j++;
            if (j >= t.Count || !t[j].Is("TOP")) continue;
            List<Tok> n; int after;
            if (t[j + 1].Op("(")) { int c = Lexer.Close(t, j + 1); n = t.GetRange(j + 2, c - j - 2); after = c + 1; }
            else { n = new List<Tok> { t[j + 1] }; after = j + 2; }
            bool percent = after < t.Count && t[after].Is("PERCENT");
            if (percent) after++;
            if (after + 1 < t.Count && t[after].Is("WITH") && t[after + 1].Is("TIES")) after += 2;
            t = t.Take(j).Concat(t.Skip(after)).ToList();
            if (!t[i].Is("SELECT") || (percent && n.Count == 1 && n[0].T == "100")) continue;
            // the end of this SELECT: the close of its parenthesis, or the end
            int d = 0, end = t.Count;
            for (int k = i + 1; k < t.Count; k++)
            {
                if (t[k].Op("(")) d++;
                else if (t[k].Op(")")) { if (d == 0) { end = k; break; } d--; }
                else if (d == 0 && t[k].Is("UNION", "EXCEPT", "INTERSECT")) { end = k; break; }
            }
            var lim = new List<Tok> { new(TK.Word, "LIMIT") };
            if (percent) throw new SqlError(102, "TOP ... PERCENT is not supported by this server.");
            lim.Add(new Tok(TK.Op, "(")); lim.AddRange(n); lim.Add(new Tok(TK.Op, ")"));
            t.InsertRange(end, lim);
        }
        return t;
    }

    // INSERT/UPDATE/DELETE ... OUTPUT INSERTED.x, DELETED.y ... becomes ... RETURNING x, y.
    static List<Tok> Output(List<Tok> t)
    {
        if (t.Count == 0 || !t[0].Is("INSERT", "UPDATE", "DELETE")) return t;
        int d = 0, at = -1;
        for (int i = 1; i < t.Count && at < 0; i++)
        {
            if (t[i].Op("(")) d++; else if (t[i].Op(")")) d--;
            else if (d == 0 && t[i].Is("OUTPUT")) at = i;
        }
        if (at < 0) return t;
        int end = at + 1;
        for (d = 0; end < t.Count; end++)
        {
            if (t[end].Op("(")) d++; else if (t[end].Op(")")) d--;
            else if (d == 0 && t[end].Is("VALUES", "SELECT", "FROM", "WHERE", "DEFAULT", "INTO")) break;
        }
        if (end < t.Count && t[end].Is("INTO")) throw new SqlError(50000, "OUTPUT ... INTO is not supported by this server.");
        var list = new List<Tok>();
        for (int i = at + 1; i < end; i++)
        {
            if (t[i].Is("INSERTED", "DELETED") && i + 1 < end && t[i + 1].Op(".")) { i++; continue; }
            list.Add(t[i]);
        }
        var r = t.Take(at).Concat(t.Skip(end)).ToList();
        r.Add(new Tok(TK.Word, "RETURNING"));
        r.AddRange(list);
        return r;
    }

    static readonly string[] JoinWords = { "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "OUTER" };
    static readonly string[] ClauseEnds = { "WHERE", "GROUP", "ORDER", "HAVING", "UNION", "EXCEPT", "INTERSECT", "LIMIT", "OPTION", "FOR", "WINDOW", "RETURNING", "SET", "ON" };

    // T-SQL's nested joins (A JOIN B JOIN C ON c1 ON c2) get SQLite's parentheses: A JOIN (B JOIN C ON c1) ON c2.
    static List<Tok> Joins(List<Tok> t)
    {
        bool nested = false;
        for (int i = 0; i + 1 < t.Count && !nested; i++)
            if (t[i].Is("JOIN"))
            {
                // after the joined table, another JOIN comes before this one's ON
                int d = 0;
                for (int j = i + 1; j < t.Count; j++)
                {
                    if (t[j].Op("(")) d++; else if (t[j].Op(")")) { if (--d < 0) break; }
                    else if (d == 0 && t[j].Is("ON", "WHERE", "GROUP", "ORDER", "HAVING", "UNION", "CROSS") || t[j].Op(",")) break;
                    else if (d == 0 && t[j].Is("JOIN")) { nested = true; break; }
                }
            }
        if (!nested) return t;
        var r = new List<Tok>();
        int p = 0;
        while (p < t.Count)
        {
            r.Add(t[p]);
            if (t[p++].Is("FROM")) r.AddRange(Source(t, ref p));
        }
        return r;
    }

    static bool AtJoin(List<Tok> t, int p) => p < t.Count && t[p].Is(JoinWords);

    static List<Tok> Source(List<Tok> t, ref int p)
    {
        var left = Primary(t, ref p);
        while (AtJoin(t, p))
        {
            var jt = new List<Tok>();
            while (p < t.Count && !t[p].Is("JOIN")) jt.Add(t[p++]);
            jt.Add(t[p++]);
            bool cross = jt[0].Is("CROSS");
            var right = cross ? Primary(t, ref p) : Source(t, ref p);
            bool group = right.Count > 0 && !cross && NestedJoin(right);
            var res = new List<Tok>(left);
            res.AddRange(jt);
            if (group) res.Add(new Tok(TK.Op, "("));
            res.AddRange(right);
            if (group) res.Add(new Tok(TK.Op, ")"));
            if (!cross && p < t.Count && t[p].Is("ON"))
            {
                res.Add(t[p++]);
                int d = 0;
                while (p < t.Count)
                {
                    if (t[p].Op("(")) d++; else if (t[p].Op(")")) { if (d == 0) break; d--; }
                    else if (d == 0 && (t[p].Is(JoinWords) || t[p].Is(ClauseEnds) || t[p].Op(",") || t[p].Op(";"))) break;
                    res.Add(t[p++]);
                }
            }
            left = res;
            if (p < t.Count && t[p].Is("ON")) break;      // the ON of an outer join
        }
        if (p < t.Count && t[p].Op(",")) { left.Add(t[p++]); left.AddRange(Source(t, ref p)); }
        return left;
    }

    static bool NestedJoin(List<Tok> s)
    {
        int d = 0;
        foreach (var k in s) { if (k.Op("(")) d++; else if (k.Op(")")) d--; else if (d == 0 && k.Is("JOIN")) return true; }
        return false;
    }

    static List<Tok> Primary(List<Tok> t, ref int p)
    {
        var r = new List<Tok>();
        int d = 0;
        while (p < t.Count)
        {
            if (t[p].Op("(")) d++;
            else if (t[p].Op(")")) { if (d == 0) break; d--; }
            else if (d == 0 && (t[p].Is(JoinWords) || t[p].Is(ClauseEnds) || t[p].Op(",") || t[p].Op(";"))) break;
            r.Add(t[p++]);
        }
        return r;
    }

    static bool Stringy(List<Tok> t, int i, IContext cx, bool left)
    {
        if (i < 0 || i >= t.Count) return false;
        var k = t[i];
        if (k.K == TK.Str) return true;
        if (k.K == TK.Var) { var vt = cx.VarType(k.T); return vt != null && vt.T == Ty.NVarChar; }
        if (left && k.Op(")"))
        {
            int d = 0, j = i;
            for (; j >= 0; j--) { if (t[j].Op(")")) d++; else if (t[j].Op("(") && --d == 0) break; }
            if (j > 0 && t[j - 1].K == TK.Word)
            {
                if (t[j - 1].T.EndsWith("_CONVERT")) return t[j + 1].K == TK.Str && (t[j + 1].T.Contains("char") || t[j + 1].T.Contains("text"));
                return TextFuncs.Contains(t[j - 1].T);
            }
            return false;
        }
        if (!left && k.K == TK.Word && i + 1 < t.Count && t[i + 1].Op("("))
        {
            if (k.T.EndsWith("_CONVERT")) return t[i + 2].K == TK.Str && (t[i + 2].T.Contains("char") || t[i + 2].T.Contains("text"));
            return TextFuncs.Contains(k.T);
        }
        if (!left && k.IsName && i + 2 < t.Count && t[i + 1].Op(".") && t[i + 2].IsName) k = t[i + 2];
        else if (k.IsName && i + 1 < t.Count && t[i + 1].Op(".")) return false;
        if (k.IsName && !(k.K == TK.Word && IsKeyword(k))) return cx.IsTextColumn(k.T);
        return false;
    }

    static readonly HashSet<string> Keywords = new(StringComparer.OrdinalIgnoreCase)
    { "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "CASE", "WHEN", "THEN", "ELSE", "END", "AS", "ON", "NULL", "IS", "IN", "LIKE", "BETWEEN", "SET", "VALUES", "BY", "ORDER", "GROUP", "HAVING", "JOIN", "EXISTS", "DISTINCT", "UNION", "ALL" };
    static bool IsKeyword(Tok k) => Keywords.Contains(k.T);

    // T-SQL's + on strings is SQLite's ||: a + beside a string operand, and the +'s of its chain.
    static List<Tok> Plus(List<Tok> t, IContext cx)
    {
        var isStr = new bool[t.Count];
        bool any = false;
        for (int i = 0; i < t.Count; i++)
            if (t[i].Op("+") && (Stringy(t, i - 1, cx, true) || Stringy(t, i + 1, cx, false))) { isStr[i] = true; any = true; }
        if (!any) return t;
        // a chain: the +'s of one depth not parted by a comma, keyword or comparison
        var depthOf = new int[t.Count];
        int dd = 0;
        for (int i = 0; i < t.Count; i++) { if (t[i].Op("(")) dd++; depthOf[i] = dd; if (t[i].Op(")")) dd--; }
        bool changed = true;
        while (changed)
        {
            changed = false;
            for (int i = 0; i < t.Count; i++)
            {
                if (!isStr[i]) continue;
                foreach (int dir in new[] { -1, 1 })
                {
                    for (int j = i + dir; j >= 0 && j < t.Count; j += dir)
                    {
                        var k = t[j];
                        if (depthOf[j] < depthOf[i] || (depthOf[j] == depthOf[i] && (k.Op(",") || k.Op("=") || k.Op("<") || k.Op(">") || k.Op("<>") || k.Op("!=") || k.Op("<=") || k.Op(">=") || (k.K == TK.Word && IsKeyword(k))))) break;
                        if (depthOf[j] == depthOf[i] && k.Op("+") && !isStr[j]) { isStr[j] = true; changed = true; }
                    }
                }
            }
        }
        var r = new List<Tok>(t.Count);
        for (int i = 0; i < t.Count; i++) r.Add(isStr[i] ? new Tok(TK.Op, "||") : t[i]);
        return r;
    }
}
