// SQL Server stand-in: T-SQL's built-in functions that SQLite lacks, registered on each SQLite connection.
using System.Globalization;
using Microsoft.Data.Sqlite;

namespace SqlServer;

static class Functions
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    static object A(object[] a, int i) => i < a.Length && a[i] is not DBNull ? a[i] : null;
    static object R(object v) => v ?? DBNull.Value;

    static DateTime? Date(object v) => v != null && Conv.TryDate(v, out var d) ? d : null;

    public static void Register(SqliteConnection c, Engine e)
    {
        void F(string name, Func<object[], object> fn) => c.CreateFunction<object>(name, a => R(fn(a)), false);

        F("GETDATE", a => Conv.DateText(DateTime.Now));
        F("TSQL_GETUTCDATE", a => Conv.DateText(DateTime.UtcNow));
        F("NEWID", a => Guid.NewGuid().ToString().ToUpperInvariant());
        F("NEWSEQUENTIALID", a => Guid.NewGuid().ToString().ToUpperInvariant());
        F("TSQL_LEN", a => A(a, 0) is object v ? (long)Conv.Text(v).TrimEnd(' ').Length : null);
        F("TSQL_DATALENGTH", a => A(a, 0) switch { null => null, byte[] b => (long)b.Length, string s => (long)s.Length * 2, long => 8L, double => 8L, _ => null });
        F("TSQL_LEFT", a => A(a, 0) is object v && Conv.Num(A(a, 1)) is double n ? Conv.Text(v) is var s && n < s.Length ? s[..Math.Max(0, (int)n)] : Conv.Text(v) : null);
        F("TSQL_RIGHT", a => A(a, 0) is object v && Conv.Num(A(a, 1)) is double n ? Conv.Text(v) is var s && n < s.Length ? s[(s.Length - Math.Max(0, (int)n))..] : Conv.Text(v) : null);
        F("CHARINDEX", a =>
        {
            string f = Conv.Text(A(a, 0)), s = Conv.Text(A(a, 1));
            if (f == null || s == null) return null;
            int start = Math.Max(0, (int)(Conv.Num(A(a, 2)) ?? 1) - 1);
            return start > s.Length ? 0L : (long)(s.IndexOf(f, start, StringComparison.OrdinalIgnoreCase) + 1);
        });
        F("PATINDEX", a =>
        {
            string p = Conv.Text(A(a, 0)), s = Conv.Text(A(a, 1));
            if (p == null || s == null) return null;
            var rx = "^" + System.Text.RegularExpressions.Regex.Escape(p).Replace("%", ".*").Replace("_", ".").Replace("\\[", "[");
            var m = System.Text.RegularExpressions.Regex.Match(s, rx.TrimStart('^').StartsWith(".*") ? rx.Replace("^.*", "") : rx, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            return m.Success ? (long)m.Index + 1 : 0L;
        });
        F("TSQL_CONVERT", a => Convert(Conv.Text(A(a, 0)), A(a, 3) is long scale && Conv.Num(A(a, 1)) is double x ? x.ToString("F" + scale, Inv) : A(a, 1), A(a, 2), false));
        F("TSQL_TRY_CONVERT", a => Convert(Conv.Text(A(a, 0)), A(a, 1), A(a, 2), true));
        F("TSQL_DATEADD", a =>
        {
            if (Date(A(a, 2)) is not DateTime d || Conv.Num(A(a, 1)) is not double n) return null;
            int k = (int)Math.Truncate(n);
            return Conv.DateText(Part(Conv.Text(A(a, 0))) switch
            {
                "year" => d.AddYears(k), "quarter" => d.AddMonths(3 * k), "month" => d.AddMonths(k), "week" => d.AddDays(7 * k),
                "hour" => d.AddHours(k), "minute" => d.AddMinutes(k), "second" => d.AddSeconds(k), "millisecond" => d.AddMilliseconds(k),
                _ => d.AddDays(k),
            });
        });
        Func<object[], object> diff = a =>
        {
            if (Date(A(a, 1)) is not DateTime x || Date(A(a, 2)) is not DateTime y) return null;
            return Part(Conv.Text(A(a, 0))) switch
            {
                "year" => (long)(y.Year - x.Year),
                "quarter" => (long)((y.Year - x.Year) * 4 + (y.Month - 1) / 3 - (x.Month - 1) / 3),
                "month" => (long)((y.Year - x.Year) * 12 + y.Month - x.Month),
                "week" => (long)Math.Floor(((y.Date - x.Date).TotalDays + (int)x.DayOfWeek - (int)y.DayOfWeek) / 7),
                "hour" => (long)Math.Floor((Trunc(y, TimeSpan.TicksPerHour) - Trunc(x, TimeSpan.TicksPerHour)).TotalHours),
                "minute" => (long)Math.Floor((Trunc(y, TimeSpan.TicksPerMinute) - Trunc(x, TimeSpan.TicksPerMinute)).TotalMinutes),
                "second" => (long)Math.Floor((Trunc(y, TimeSpan.TicksPerSecond) - Trunc(x, TimeSpan.TicksPerSecond)).TotalSeconds),
                "millisecond" => (long)(y - x).TotalMilliseconds,
                _ => (long)(y.Date - x.Date).TotalDays,
            };
        };
        F("TSQL_DATEDIFF", diff);
        F("TSQL_DATEDIFF_BIG", diff);
        F("TSQL_DATEPART", a => Date(A(a, 1)) is DateTime d ? DatePart(Part(Conv.Text(A(a, 0))), d) : null);
        F("TSQL_DATENAME", a =>
        {
            if (Date(A(a, 1)) is not DateTime d) return null;
            string p = Part(Conv.Text(A(a, 0)));
            return p == "month" ? d.ToString("MMMM", Inv) : p == "weekday" ? d.ToString("dddd", Inv) : DatePart(p, d).ToString();
        });
        F("YEAR", a => Date(A(a, 0)) is DateTime d ? (long)d.Year : null);
        F("MONTH", a => Date(A(a, 0)) is DateTime d ? (long)d.Month : null);
        F("DAY", a => Date(A(a, 0)) is DateTime d ? (long)d.Day : null);
        F("EOMONTH", a => Date(A(a, 0)) is DateTime d ? Conv.DateText(new DateTime(d.Year, d.Month, 1).AddMonths(1 + (int)(Conv.Num(A(a, 1)) ?? 0)).AddDays(-1)) : null);
        F("DATEFROMPARTS", a => a.Any(x => x is DBNull) ? null : Conv.DateText(new DateTime((int)Conv.Num(a[0]), (int)Conv.Num(a[1]), (int)Conv.Num(a[2]))));
        F("ISNUMERIC", a => A(a, 0) switch { long or double => 1L, string s => double.TryParse(s.Trim(), NumberStyles.Float, Inv, out _) ? 1L : 0L, _ => 0L });
        F("ISDATE", a => Date(A(a, 0)) != null ? 1L : 0L);
        F("REPLICATE", a => A(a, 0) is object v && Conv.Num(A(a, 1)) is double n ? string.Concat(Enumerable.Repeat(Conv.Text(v), Math.Max(0, (int)n))) : null);
        F("SPACE", a => Conv.Num(A(a, 0)) is double n ? new string(' ', Math.Max(0, (int)n)) : null);
        F("REVERSE", a => A(a, 0) is object v ? new string(Conv.Text(v).Reverse().ToArray()) : null);
        F("STUFF", a =>
        {
            string s = Conv.Text(A(a, 0)); int st = (int)(Conv.Num(A(a, 1)) ?? 0), n = (int)(Conv.Num(A(a, 2)) ?? 0);
            if (s == null || st < 1 || st > s.Length || n < 0) return null;
            return s[..(st - 1)] + (Conv.Text(A(a, 3)) ?? "") + s[Math.Min(s.Length, st - 1 + n)..];
        });
        F("STR", a =>
        {
            if (Conv.Num(A(a, 0)) is not double v) return null;
            int len = (int)(Conv.Num(A(a, 1)) ?? 10), dec = (int)(Conv.Num(A(a, 2)) ?? 0);
            string s = Math.Round(v, dec, MidpointRounding.AwayFromZero).ToString("F" + dec, Inv);
            return s.Length > len ? new string('*', len) : s.PadLeft(len);
        });
        F("FORMAT", a =>
        {
            object v = A(a, 0); string f = Conv.Text(A(a, 1));
            if (v == null || f == null) return null;
            if (Conv.IsNumber(v)) return Conv.Num(v).Value.ToString(f, Inv);
            return Date(v) is DateTime d ? d.ToString(f, Inv) : Conv.Text(v);
        });
        F("TSQL_FLOOR", a => A(a, 0) switch { long l => l, object v when Conv.Num(v) is double d => Math.Floor(d), _ => null });
        F("TSQL_CEILING", a => A(a, 0) switch { long l => l, object v when Conv.Num(v) is double d => Math.Ceiling(d), _ => null });
        F("TSQL_ROUND", a =>
        {
            object v = A(a, 0);
            if (Conv.Num(v) is not double d) return null;
            int n = (int)(Conv.Num(A(a, 1)) ?? 0);
            bool trunc = (Conv.Num(A(a, 2)) ?? 0) != 0;
            decimal m = (decimal)d, p = (decimal)Math.Pow(10, n);
            decimal r = trunc ? Math.Truncate(m * p) / p : Math.Round(m * p, MidpointRounding.AwayFromZero) / p;
            return v is long ? (object)(long)r : (double)r;
        });
        F("TSQL_POWER", a => Conv.Num(A(a, 0)) is double x && Conv.Num(A(a, 1)) is double y ? (A(a, 0) is long && y >= 0 ? (object)(long)Math.Pow(x, y) : Math.Pow(x, y)) : null);
        F("TSQL_SQRT", a => Conv.Num(A(a, 0)) is double x ? Math.Sqrt(x) : null);
        F("SQUARE", a => Conv.Num(A(a, 0)) is double x ? x * x : null);
        F("TSQL_CHAR", a => Conv.Num(A(a, 0)) is double x ? ((char)(int)x).ToString() : null);
        F("QUOTENAME", a => A(a, 0) is object v ? "[" + Conv.Text(v).Replace("]", "]]") + "]" : null);
        F("CHOOSE", a => Conv.Num(A(a, 0)) is double i && i >= 1 && i < a.Length ? A(a, (int)i) : null);
        F("OBJECT_ID", a =>
        {
            if (Conv.Text(A(a, 0)) is not string n) return null;
            n = Parser.ModuleName(n.StartsWith("tempdb..", StringComparison.OrdinalIgnoreCase) ? n[8..] : n);
            using var cmd = c.CreateCommand();
            cmd.CommandText = n.StartsWith('#') ? "SELECT rowid FROM sqlite_temp_master WHERE name = @n"
                : "SELECT rowid FROM sqlite_master WHERE name = @n UNION ALL SELECT 100000 + rowid FROM __modules WHERE name = @n";
            cmd.Parameters.AddWithValue("@n", n);
            return cmd.ExecuteScalar();
        });
        F("IDENT_CURRENT", a =>
        {
            using var cmd = c.CreateCommand();
            cmd.CommandText = "SELECT seq FROM sqlite_sequence WHERE name = @n";
            cmd.Parameters.AddWithValue("@n", Parser.ModuleName(Conv.Text(A(a, 0)) ?? ""));
            try { return cmd.ExecuteScalar(); } catch (SqliteException) { return null; }
        });
        F("DB_NAME", a => e.Database);
        F("DB_ID", a => 5L);
        F("HOST_NAME", a => Environment.MachineName);
        F("APP_NAME", a => "");
        foreach (var n in new[] { "SUSER_SNAME", "SUSER_NAME", "USER_NAME", "CURRENT_USER" }) F(n, a => "dbo");
        F("ERROR_MESSAGE", a => e.Caught?.Message);
        F("ERROR_NUMBER", a => e.Caught == null ? null : (long)e.Caught.Number);
        F("ERROR_SEVERITY", a => e.Caught == null ? null : (long)e.Caught.Class);
        F("ERROR_STATE", a => e.Caught == null ? null : 1L);
        F("ERROR_LINE", a => e.Caught == null ? null : 1L);
        F("ERROR_PROCEDURE", a => e.Caught?.Proc);
    }

    static DateTime Trunc(DateTime d, long ticks) => new(d.Ticks - d.Ticks % ticks);

    static string Part(string p) => p switch
    {
        "year" or "yy" or "yyyy" => "year", "quarter" or "qq" or "q" => "quarter", "month" or "mm" or "m" => "month",
        "dayofyear" or "dy" or "y" => "dayofyear", "week" or "wk" or "ww" => "week", "weekday" or "dw" or "w" => "weekday",
        "hour" or "hh" => "hour", "minute" or "mi" or "n" => "minute", "second" or "ss" or "s" => "second",
        "millisecond" or "ms" => "millisecond", _ => "day",
    };

    static long DatePart(string p, DateTime d) => p switch
    {
        "year" => d.Year, "quarter" => (d.Month - 1) / 3 + 1, "month" => d.Month, "dayofyear" => d.DayOfYear,
        "week" => (d.DayOfYear + (int)new DateTime(d.Year, 1, 1).DayOfWeek - 1) / 7 + 1, "weekday" => (int)d.DayOfWeek + 1,
        "hour" => d.Hour, "minute" => d.Minute, "second" => d.Second, "millisecond" => d.Millisecond, _ => d.Day,
    };

    static readonly Dictionary<int, string> Styles = new()
    {
        [1] = "MM/dd/yy", [101] = "MM/dd/yyyy", [2] = "yy.MM.dd", [102] = "yyyy.MM.dd", [3] = "dd/MM/yy", [103] = "dd/MM/yyyy",
        [4] = "dd.MM.yy", [104] = "dd.MM.yyyy", [5] = "dd-MM-yy", [105] = "dd-MM-yyyy", [6] = "dd MMM yy", [106] = "dd MMM yyyy",
        [8] = "HH:mm:ss", [108] = "HH:mm:ss", [24] = "HH:mm:ss", [10] = "MM-dd-yy", [110] = "MM-dd-yyyy", [11] = "yy/MM/dd",
        [111] = "yyyy/MM/dd", [12] = "yyMMdd", [112] = "yyyyMMdd", [14] = "HH:mm:ss:fff", [114] = "HH:mm:ss:fff",
        [20] = "yyyy-MM-dd HH:mm:ss", [120] = "yyyy-MM-dd HH:mm:ss", [21] = "yyyy-MM-dd HH:mm:ss.fff", [121] = "yyyy-MM-dd HH:mm:ss.fff",
        [23] = "yyyy-MM-dd", [126] = "yyyy-MM-ddTHH:mm:ss.fff", [127] = "yyyy-MM-ddTHH:mm:ss.fff",
    };

    // CONVERT(type, value[, style]) and CAST(value AS type).
    static object Convert(string type, object v, object style, bool tryOnly)
    {
        if (v == null || type == null) return null;
        var ct = ColType.FromDecl(type);
        int st = (int)(Conv.Num(style) ?? -1);
        if (ct == null || ct.T == Ty.NVarChar)
        {
            string s;
            if (st >= 0 && v is string ds && Date(ds) is DateTime d && (ds.Length >= 10 && ds[4] == '-'))
                s = st is 0 or 100 ? d.ToString("MMM dd yyyy h:mmtt", Inv) : d.ToString(Styles.GetValueOrDefault(st, "yyyy-MM-dd HH:mm:ss.fff"), Inv);
            else s = Conv.Text(v);
            var m = System.Text.RegularExpressions.Regex.Match(type, @"\((\d+)\)");
            int len = m.Success ? int.Parse(m.Groups[1].Value) : type.Contains('(') ? int.MaxValue : 30;
            return s.Length > len ? s[..len] : s;
        }
        object r;
        switch (ct.T)
        {
            case Ty.DateTime:
                if (v is string s2 && st >= 0 && Styles.TryGetValue(st, out var f) && DateTime.TryParseExact(s2.Trim(), f, Inv, DateTimeStyles.None, out var pd)) r = pd;
                else r = Date(v);
                if (r != null && type.StartsWith("date") && !type.StartsWith("datetime")) r = ((DateTime)r).Date;
                if (r != null) return Conv.DateText((DateTime)r);
                break;
            case Ty.Decimal: case Ty.Money:
                if (Conv.Num(v) is double x) return (double)Math.Round((decimal)x, ct.T == Ty.Money ? 4 : ct.S, MidpointRounding.AwayFromZero);
                break;
            default:
                try { return Engine.Coerce(ct, type, v); } catch (SqlError) when (tryOnly) { return null; }
        }
        if (tryOnly) return null;
        throw new SqlError(245, "Conversion failed when converting the value '" + Conv.Text(v) + "' to data type " + type + ".");
    }
}
