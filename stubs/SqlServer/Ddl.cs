// SQL Server stand-in: CREATE/DROP/ALTER/TRUNCATE in T-SQL's forms, made into SQLite's.
namespace SqlServer;

sealed partial class Engine
{
    static string Q(string n) => "\"" + n.Replace("\"", "\"\"") + "\"";

    // A dotted object name at t[i], without dbo. and database parts.
    static (string, int) ObjName(List<Tok> t, int i)
    {
        var parts = new List<string>();
        while (i < t.Count && t[i].IsName)
        {
            parts.Add(t[i].T); i++;
            if (i < t.Count && t[i].Op(".")) { i++; if (i < t.Count && t[i].Op(".")) { i++; parts.Add("dbo"); } }
            else break;
        }
        if (parts.Count == 0) throw new SqlError(102, "Incorrect syntax near '" + (i < t.Count ? t[i].T : "end") + "'.");
        return (Parser.ModuleName(parts), i);
    }

    void Ddl(List<Tok> t, Frame f, string preset)
    {
        var cx = new Ctx(f);
        var list = new List<string>();
        (string name, List<Tok> sel) view = default;
        if (preset != null) list.Add(preset);
        else if (t[0].Is("CREATE"))
        {
            int i = 1; bool unique = false;
            while (i < t.Count && t[i].Is("UNIQUE", "CLUSTERED", "NONCLUSTERED")) { unique |= t[i].Is("UNIQUE"); i++; }
            if (t[i].Is("TABLE"))
            {
                var (name, j) = ObjName(t, i + 1);
                if (j < t.Count && t[j].Is("AS")) list.Add("CREATE TABLE " + Q(name) + " AS " + Translator.Sql(t.Skip(j + 1).ToList(), cx, null));
                else list.Add(CreateTable(t, f));
            }
            else if (t[i].Is("INDEX"))
            {
                var (ix, j) = ObjName(t, i + 1);
                var (table, k) = ObjName(t, j + 1);
                int c = Lexer.Close(t, k);
                var cols = Lexer.Split(t, k + 1, c).Select(x => Q(x[0].T) + (x.Count > 1 && x[1].Is("DESC") ? " DESC" : ""));
                list.Add("CREATE " + (unique ? "UNIQUE " : "") + "INDEX IF NOT EXISTS " + Q(table + "_" + ix) + " ON " + Q(table) + " (" + string.Join(", ", cols) + ")");
            }
            else if (t[i].Is("VIEW"))
            {
                var (name, j) = ObjName(t, i + 1);
                string cols = "";
                if (t[j].Op("(")) { int c = Lexer.Close(t, j); cols = " (" + string.Join(", ", Lexer.Split(t, j + 1, c).Select(x => Q(x[0].T))) + ")"; j = c + 1; }
                while (!t[j].Is("AS")) j++;
                list.Add("DROP VIEW IF EXISTS " + Q(name));
                list.Add("CREATE VIEW " + Q(name) + cols + " AS " + Translator.Sql(t.Skip(j + 1).ToList(), cx, null));
                view = (name, t.Skip(j + 1).ToList());
            }
            else if (t[i].Is("LOGIN") && i + 5 < t.Count && t[i + 2].Is("WITH") && t[i + 3].Is("PASSWORD") && t[i + 5].K == TK.Str)
            {
                // A SQL Server login: LOGIN7's user and password are checked against __logins.
                using var c = conn.CreateCommand();
                c.CommandText = "INSERT INTO __logins (name, password) VALUES (@n, @p)";
                c.Parameters.AddWithValue("@n", t[i + 1].T);
                c.Parameters.AddWithValue("@p", t[i + 5].T);
                Guard(c.CommandText, t, () => c.ExecuteNonQuery());
                return;
            }
            else if (t[i].Is("SCHEMA", "DATABASE", "LOGIN", "USER", "ROLE", "STATISTICS", "SYNONYM", "TYPE")) return;
            else throw new SqlError(50000, "CREATE " + t[i].T + " is not supported by this server.");
        }
        else if (t[0].Is("DROP"))
        {
            string what = t[1].Up;
            int i = 2;
            if (t[i].Is("IF") && t[i + 1].Is("EXISTS")) i += 2;
            bool exists = i > 2;
            while (i < t.Count)
            {
                var (name, j) = ObjName(t, i);
                switch (what)
                {
                    case "TABLE": case "VIEW": list.Add("DROP " + what + (exists ? " IF EXISTS " : " ") + Q(name)); break;
                    case "INDEX":
                        if (j < t.Count && t[j].Is("ON")) { var (table, k) = ObjName(t, j + 1); name = table + "_" + name; j = k; }
                        else name = name.Replace('.', '_');
                        list.Add("DROP INDEX IF EXISTS " + Q(name));
                        break;
                    case "PROC": case "PROCEDURE": case "FUNCTION": case "TRIGGER":
                        list.Add("DELETE FROM __modules WHERE name = '" + name.Replace("'", "''") + "'");
                        break;
                    default: return;
                }
                i = j;
                if (i < t.Count && t[i].Op(",")) i++; else break;
            }
        }
        else if (t[0].Is("ALTER"))
        {
            if (!t[1].Is("TABLE")) return;
            var (name, i) = ObjName(t, 2);
            if (t[i].Is("ADD"))
            {
                i++;
                foreach (var def in Lexer.Split(t, i, t.Count))
                    if (def.Count > 0 && !def[0].Is("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "DEFAULT", "INDEX"))
                        list.Add("ALTER TABLE " + Q(name) + " ADD COLUMN " + ColumnDef(def, cx));
            }
            else if (t[i].Is("DROP") && t[i + 1].Is("COLUMN"))
                foreach (var c in Lexer.Split(t, i + 2, t.Count))
                    list.Add("ALTER TABLE " + Q(name) + " DROP COLUMN " + Q(c[^1].T));
            else return;
        }
        else if (t[0].Is("TRUNCATE"))
        {
            var (name, _) = ObjName(t, 2);
            list.Add("DELETE FROM " + Q(name));
            list.Add("DELETE FROM sqlite_sequence WHERE name = '" + name.Replace("'", "''") + "' AND EXISTS (SELECT 1 FROM sqlite_master WHERE name = 'sqlite_sequence')");
        }
        foreach (var s in list)
        {
            var sql = s.Contains("sqlite_sequence") && !TableExists("sqlite_sequence") ? null : s;
            if (sql != null) Guard(sql, t, () => { Run(sql); return 0; });
        }
        if (view.name != null) ViewTriggers(view.name, view.sel);
        Bump();
        Sync();
    }

    // A view of one table's columns, taken plainly or renamed, takes UPDATE, INSERT and DELETE as in SQL Server:
    // SQLite INSTEAD OF triggers hand them on to the table (a view row is the table row whose columns it shows).
    // Views with joins, expressions, aggregates, DISTINCT, TOP or UNION stay read-only.
    void ViewTriggers(string name, List<Tok> sel)
    {
        int from = Depth0(sel, 1, "FROM");
        if (!sel[0].Is("SELECT") || sel[1].Is("DISTINCT", "TOP") || from < 0 || !sel[from + 1].IsName) return;
        var (table, k) = ObjName(sel, from + 1);
        if (k < sel.Count && sel[k].Is("AS")) k++;
        if (k < sel.Count && sel[k].IsName && !sel[k].Is("WHERE")) k++;
        if (k < sel.Count && !sel[k].Is("WHERE") || Depth0(sel, k, "GROUP", "HAVING", "UNION", "EXCEPT", "INTERSECT") >= 0) return;
        var cols = new List<(string view, string table)>();
        if (SQLitePCL.raw.sqlite3_prepare_v2(conn.Handle, "SELECT * FROM " + Q(name), out var stmt) != 0) return;
        for (int i = 0; i < SQLitePCL.raw.sqlite3_column_count(stmt); i++)
            cols.Add((SQLitePCL.raw.sqlite3_column_name(stmt, i).utf8_to_string(), SQLitePCL.raw.sqlite3_column_table_name(stmt, i).utf8_to_string() is string tn
                && tn.Equals(table, StringComparison.OrdinalIgnoreCase) ? SQLitePCL.raw.sqlite3_column_origin_name(stmt, i).utf8_to_string() : null));
        SQLitePCL.raw.sqlite3_finalize(stmt);
        if (cols.Any(c => c.table == null)) return;
        var defaults = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        using (var c = conn.CreateCommand())
        {
            c.CommandText = "SELECT name, dflt_value FROM pragma_table_info(@t) WHERE dflt_value IS NOT NULL";
            c.Parameters.AddWithValue("@t", table);
            using var r = c.ExecuteReader();
            while (r.Read()) defaults[r.GetString(0)] = r.GetString(1);
        }
        cols = cols.GroupBy(c => c.table, StringComparer.OrdinalIgnoreCase).Select(g => g.First()).ToList();
        string row = string.Join(" AND ", cols.Select(c => Q(c.table) + " IS OLD." + Q(c.view) + " COLLATE BINARY"));
        string on = " ON " + Q(name) + " BEGIN ";
        Run("CREATE TRIGGER " + Q(name + "__update") + " INSTEAD OF UPDATE" + on + "UPDATE " + Q(table) + " SET "
            + string.Join(", ", cols.Select(c => Q(c.table) + " = NEW." + Q(c.view))) + " WHERE " + row + "; END");
        Run("CREATE TRIGGER " + Q(name + "__insert") + " INSTEAD OF INSERT" + on + "INSERT INTO " + Q(table) + " (" + string.Join(", ", cols.Select(c => Q(c.table)))
            + ") VALUES (" + string.Join(", ", cols.Select(c => defaults.TryGetValue(c.table, out var d) ? "coalesce(NEW." + Q(c.view) + ", " + d + ")" : "NEW." + Q(c.view))) + "); END");
        Run("CREATE TRIGGER " + Q(name + "__delete") + " INSTEAD OF DELETE" + on + "DELETE FROM " + Q(table) + " WHERE " + row + "; END");
    }

    bool TableExists(string name)
    {
        using var c = conn.CreateCommand();
        c.CommandText = "SELECT count(*) FROM sqlite_master WHERE name = @n";
        c.Parameters.AddWithValue("@n", name);
        return (long)c.ExecuteScalar() > 0;
    }

    string CreateTable(List<Tok> t, Frame f)
    {
        var cx = new Ctx(f);
        var (name, j) = ObjName(t, 2);
        if (j >= t.Count || !t[j].Op("(")) throw new SqlError(102, "Incorrect syntax near '" + name + "'.");
        var defs = Lexer.Split(t, j + 1, Lexer.Close(t, j)).Where(d => d.Count > 0).ToList();
        string idCol = defs.FirstOrDefault(d => !d[0].Is("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX") && d.Any(x => x.Is("IDENTITY")))?[0].T;
        var outDefs = new List<string>();
        foreach (var d in defs)
        {
            if (!d[0].Is("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX")) { outDefs.Add(ColumnDef(d, cx)); continue; }
            int k = d[0].Is("CONSTRAINT") ? 2 : 0;
            if (!d[k].Is("PRIMARY", "UNIQUE")) continue;           // foreign keys and checks are not kept
            bool pk = d[k].Is("PRIMARY");
            int open = d.FindIndex(k, x => x.Op("("));
            var cols = Lexer.Split(d, open + 1, Lexer.Close(d, open)).Select(x => x[0].T).ToList();
            if (pk && idCol != null)
            {
                if (cols.Count == 1 && cols[0].Equals(idCol, StringComparison.OrdinalIgnoreCase)) continue;
                pk = false;
            }
            outDefs.Add((pk ? "PRIMARY KEY" : "UNIQUE") + " (" + string.Join(", ", cols.Select(Q)) + ")");
        }
        return "CREATE " + (name.StartsWith('#') ? "TEMP " : "") + "TABLE " + Q(name) + " (" + string.Join(", ", outDefs) + ")";
    }

    static string ColumnDef(List<Tok> d, IContext cx)
    {
        string name = d[0].T;
        if (d.Count > 1 && d[1].Is("AS"))
            return Q(name) + " AS (" + Translator.Sql(d.Skip(2).Where(x => !x.Is("PERSISTED")).ToList(), cx, null) + ")";
        string type = d[1].T;
        int k = 2;
        if (k < d.Count && d[k].Op("("))
        {
            int c = Lexer.Close(d, k);
            var inner = d.GetRange(k + 1, c - k - 1);
            if (!(inner.Count == 1 && inner[0].Is("MAX"))) type += "(" + string.Join(",", inner.Where(x => !x.Op(",")).Select(x => x.T)) + ")";
            k = c + 1;
        }
        bool identity = false, notNull = false, pk = false, unique = false;
        string def = null;
        while (k < d.Count)
        {
            var x = d[k];
            if (x.Is("IDENTITY")) { identity = true; k++; if (k < d.Count && d[k].Op("(")) k = Lexer.Close(d, k) + 1; }
            else if (x.Is("NOT") && k + 1 < d.Count && d[k + 1].Is("NULL")) { notNull = true; k += 2; }
            else if (x.Is("CONSTRAINT", "COLLATE")) k += 2;
            else if (x.Is("DEFAULT"))
            {
                int st = ++k;
                if (d[k].Op("-") || d[k].Op("+")) k++;
                if (d[k].Op("(")) k = Lexer.Close(d, k) + 1;
                else { k++; if (k < d.Count && d[k].Op("(")) k = Lexer.Close(d, k) + 1; }
                def = DefaultExpr(d.GetRange(st, k - st), cx);
            }
            else if (x.Is("PRIMARY")) { pk = true; k += 2; }
            else if (x.Is("UNIQUE")) { unique = true; k++; }
            else if (x.Is("CHECK")) k = Lexer.Close(d, k + 1) + 1;
            else if (x.Is("REFERENCES"))
            {
                k = ObjName(d, k + 1).Item2;
                if (k < d.Count && d[k].Op("(")) k = Lexer.Close(d, k) + 1;
            }
            else k++;
        }
        if (identity) return Q(name) + " INTEGER PRIMARY KEY AUTOINCREMENT";
        string s = Q(name) + " " + type;
        if (notNull) s += " NOT NULL";
        if (def != null) s += " DEFAULT " + def;
        if (pk) s += " PRIMARY KEY";
        if (unique) s += " UNIQUE";
        if (ColType.FromDecl(type)?.T is Ty.NVarChar or Ty.Guid) s += " COLLATE NOCASE";
        return s;
    }

    static string DefaultExpr(List<Tok> e, IContext cx)
    {
        while (e.Count > 2 && e[0].Op("(") && Lexer.Close(e, 0) == e.Count - 1) e = e.GetRange(1, e.Count - 2);
        if (e.Count > 0 && e[0].Is("GETDATE", "SYSDATETIME", "CURRENT_TIMESTAMP", "GETUTCDATE"))
            return "(strftime('%Y-%m-%d %H:%M:%f','now'" + (e[0].Is("GETUTCDATE") ? "" : ",'localtime'") + "))";
        if (e.Count > 0 && e[0].Is("NEWID", "NEWSEQUENTIALID"))
            return "(upper(hex(randomblob(4))||'-'||hex(randomblob(2))||'-'||hex(randomblob(2))||'-'||hex(randomblob(2))||'-'||hex(randomblob(6))))";
        return "(" + Translator.Sql(e, cx, null) + ")";
    }
}
