// SQL Server stand-in (stubs/SqlServer): a small TDS listener that Mono's System.Data.SqlClient connects to.
// It hands each batch, sp_executesql call and stored procedure on to SQLite (Microsoft.Data.Sqlite), one
// database file. Usage: SqlServer <port> <database file> <schema file>; the database is made from the
// schema (T-SQL, batches split by GO) when the file does not exist yet, or anew (the old file kept
// as .old) when the schema file has changed since it was made.
using System.Net;
using System.Net.Sockets;

namespace SqlServer;

static class Program
{
    static int Main(string[] args)
    {
        if (args.Length < 3)
        {
            Console.Error.WriteLine("usage: SqlServer <port> <database file> <schema file>");
            return 2;
        }
        int port = int.Parse(args[0]);
        string db = Path.GetFullPath(args[1]), schema = Path.GetFullPath(args[2]);
        SQLitePCL.Batteries_V2.Init();
        Engine.DatabaseFile = db;
        string text = File.ReadAllText(schema);
        string hash = Convert.ToHexString(System.Security.Cryptography.SHA256.HashData(System.Text.Encoding.UTF8.GetBytes(text)));
        if (File.Exists(db) && Engine.SchemaHash() != hash)
        {
            foreach (var x in new[] { "", "-wal", "-shm" }) if (File.Exists(db + x)) File.Move(db + x, db + ".old" + x, true);
            Console.WriteLine("the schema has changed: " + db + " is made anew (the old one is " + db + ".old)");
        }
        if (!File.Exists(db))
        {
            var e = new Engine();
            try { e.RunScript(text); e.SetSchemaHash(hash); }
            catch (Exception ex)
            {
                e.Dispose();
                File.Delete(db);
                Console.Error.WriteLine("schema: " + ex.Message);
                return 1;
            }
            e.Dispose();
            Console.WriteLine("created " + db + " from " + schema);
        }
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine("listening on 127.0.0.1:" + port);
        while (true)
        {
            var client = listener.AcceptTcpClient();
            client.NoDelay = true;
            new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
        }
    }
}
