// Stand-in for the web services that the code names: the user service (login, password mail), the
// auto-launch settings, the RDP settings, analytics, the update feeds and the connectivity-probe hosts.
// HTTPS on 127.0.0.1:443 for every host name, HTTP on 127.0.0.1:80 (ecatalog-api.example); routes go by
// path alone, and every answer comes from the tables of stubs/seed.sql.
using System.Net;
using System.Security;
using System.Security.Cryptography.X509Certificates;
using System.Text.Json;
using Microsoft.Data.Sqlite;

namespace Stubs;

static class Web
{
    static readonly HashSet<string> probeHosts = new(StringComparer.OrdinalIgnoreCase) { "google.com", "microsoft.com", "wikipedia.org", "yahoo.com" };

    public static void Run(X509Certificate2 certificate)
    {
        var builder = WebApplication.CreateBuilder();
        builder.Logging.ClearProviders();
        builder.WebHost.ConfigureKestrel(kestrel =>
        {
            kestrel.Listen(IPAddress.Loopback, 443, listen => listen.UseHttps(certificate));
            kestrel.Listen(IPAddress.Loopback, 80);
        });
        var app = builder.Build();
        app.Run(Handle);
        app.Run();
    }

    static async Task Handle(HttpContext context)
    {
        var request = context.Request;
        var line = $"{request.Method} {request.Scheme}://{request.Host}{request.Path}{request.QueryString}";
        try
        {
            await Answer(context);
            Program.Log($"{line} -> {context.Response.StatusCode}");
        }
        catch (Exception e)
        {
            Program.Log($"{line} -> 500 {e.GetType().Name}: {e.Message}");
            if (!context.Response.HasStarted) context.Response.StatusCode = 500;
        }
    }

    static async Task Answer(HttpContext context)
    {
        var request = context.Request;
        var response = context.Response;
        var query = request.Query;
        var path = request.Path.Value ?? "/";
        var route = request.Method.ToUpperInvariant() + " " + path.ToLowerInvariant();
        using var db = Program.Open();
        if (route == "POST /ecatuserapi/api/login")
        {
            var form = await request.ReadFormAsync();
            var user = Row(db, "SELECT password FROM users WHERE suffix = $suffix AND email = $email", form["tableSuffix"], form["userName"]);
            // LogInResponses: LoggedOk 0, BadUser 1, BadPassword 3
            await Json(response, new { LogInResult = user == null ? 1 : Equals(user[0], (string)form["password"]) ? 0 : 3 });
        }
        else if (route == "GET /ecatuserapi/api/password")
        {
            var user = Row(db, "SELECT email, password FROM users WHERE suffix = $suffix AND email = $email", query["tableSuffix"], query["userName"]);
            if (user != null)
                Program.Log("mail " + Path.GetFileName(Smtp.Save($"From: noreply@service.example\r\nTo: {user[0]}\r\nSubject: Your password\r\nDate: {DateTime.UtcNow:R}\r\nContent-Type: text/plain; charset=utf-8\r\n\r\nYour password is: {user[1]}\r\n")));
            await Json(response, user != null ? 6 : 7); // LogInResponses: Success 6, InvalidAddress 7
        }
        else if (route == "GET /ecatuserapi/api/settings")
        {
            var settings = Row(db, "SELECT distributor_id, allow_analytics FROM autolaunch WHERE suffix = $suffix", query["autoLaunchSuffix"]);
            if (settings == null) response.StatusCode = 500;
            else await Json(response, new { DistributorId = Convert.ToInt32(settings[0]), AllowAnalytics = Convert.ToBoolean(settings[1]) });
        }
        else if (route == "GET /rdpsettings/api/rdpsettings")
        {
            // The distributor itself, or an RDP user "DOMAIN__distributor".
            var rdp = Row(db, "SELECT md_server, distributor, md_pw, farm_pw, message, Domain, use_farm FROM md_pw WHERE distributor = $dist OR substr(distributor, -length($dist) - 2) = '__' || $dist", query["dist"]);
            if (rdp == null) await Json(response, new { });
            // The service reads the row as GetRdpSettings does, which can't read NULL in these columns.
            else if (new[] { 0, 2, 3, 6 }.Any(i => rdp[i] is DBNull)) response.StatusCode = 500;
            else await Json(response, new { server = rdp[0], distributor = rdp[1], password = rdp[2], gwpassword = rdp[3], message = rdp[4] as string ?? "", useFarm = Convert.ToBoolean(rdp[6]), domain = rdp[5] as string ?? "" });
        }
        else if (route == "POST /analyticsapi/analytics")
        {
            var json = await new StreamReader(request.Body).ReadToEndAsync();
            Row(db, "INSERT OR REPLACE INTO analytics (uid, json) VALUES ($uid, $json)", JsonDocument.Parse(json).RootElement.GetProperty("Uid").GetString(), json);
        }
        else if (route.StartsWith("DELETE /analyticsapi/analytics/"))
        {
            Row(db, "DELETE FROM analytics WHERE uid = $uid", path["/AnalyticsApi/Analytics/".Length..]);
        }
        else if (route.StartsWith("GET /xml/updates/") && route.EndsWith(".xml"))
        {
            var feed = Row(db, "SELECT version, url, delay_ms FROM updates WHERE distributor = $dist", path["/xml/updates/".Length..^4]);
            if (feed == null) { response.StatusCode = 404; return; }
            await Task.Delay(feed[2] is DBNull ? 0 : Convert.ToInt32(feed[2]));
            response.ContentType = "text/xml";
            await response.WriteAsync($"<?xml version=\"1.0\" encoding=\"UTF-8\"?>\n<item><version>{SecurityElement.Escape(feed[0] as string)}</version><url>{SecurityElement.Escape(feed[1] as string)}</url></item>\n");
        }
        else if (probeHosts.Contains(request.Host.Host))
        {
            // Kestrel gives each status its standard reason phrase, "OK" for 200.
            var probe = Row(db, "SELECT status FROM probes WHERE host = $host", request.Host.Host.ToLowerInvariant());
            // A host without a row in probes gets 200, so every probe succeeds unless the table
            // says otherwise; the real sites are never contacted.
            response.StatusCode = probe == null ? 200 : Convert.ToInt32(probe[0]);
        }
        else response.StatusCode = 404;
    }

    /// <summary>Runs sql with the values as parameters $name in order of appearance; gives the last row, or null.</summary>
    static object[] Row(SqliteConnection db, string sql, params string[] values)
    {
        using var command = db.CreateCommand();
        command.CommandText = sql;
        var names = System.Text.RegularExpressions.Regex.Matches(sql, @"\$\w+").Select(m => m.Value).Distinct().ToList();
        for (var i = 0; i < values.Length; i++) command.Parameters.AddWithValue(names[i], (object)values[i] ?? DBNull.Value);
        using var reader = command.ExecuteReader();
        object[] row = null;
        while (reader.Read()) reader.GetValues(row = new object[reader.FieldCount]);
        return row;
    }

    static Task Json(HttpResponse response, object value)
    {
        response.ContentType = "application/json; charset=utf-8";
        return response.WriteAsync(JsonSerializer.Serialize(value));
    }
}
