// Stand-in for the servers that the code names and that can't be had here, started by stubs/run:
// the web services (Web.cs), the mail server (Smtp.cs) and SQL Server (Tds.cs), all over one SQLite
// database, STATE_DIR/stubs.db, made from stubs/seed.sql when missing. Every request is logged as one
// line in STATE_DIR/requests.log; mail lands in STATE_DIR/mail.
// Usage: Servers STATE_DIR CERT_PEM KEY_PEM
using System.Net;
using System.Security.Cryptography.X509Certificates;
using Microsoft.Data.Sqlite;

namespace Stubs;

public static class Program
{
    public static string State;
    static string database;
    static readonly object logLock = new();

    public static void Log(string line)
    {
        lock (logLock) File.AppendAllText(Path.Combine(State, "requests.log"), $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff} {line}\n");
    }

    public static SqliteConnection Open()
    {
        var connection = new SqliteConnection("Data Source=" + database);
        connection.Open();
        return connection;
    }

    public static void Main(string[] args)
    {
        State = Path.GetFullPath(args[0]);
        Directory.CreateDirectory(Path.Combine(State, "mail"));
        database = Path.Combine(State, "stubs.db");
        if (!File.Exists(database))
        {
            var seeding = database + ".new";
            File.Delete(seeding);
            using (var connection = new SqliteConnection($"Data Source={seeding};Pooling=false"))
            {
                connection.Open();
                using var command = connection.CreateCommand();
                command.CommandText = File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "seed.sql"));
                command.ExecuteNonQuery();
            }
            File.Move(seeding, database);
        }
        var certificate = X509Certificate2.CreateFromPemFile(args[1], args[2]);
        TdsServer.Start(IPAddress.Loopback, 1433, database, Log);
        TdsServer.Start(IPAddress.Parse("127.0.0.2"), 1433, database, Log); // the backup server's address here
        Smtp.Start(IPAddress.Loopback, 587, certificate);
        Web.Run(certificate);
    }
}
