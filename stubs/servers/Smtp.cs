// Stand-in for the mail server smtp.office365.com on 127.0.0.1:587: EHLO, STARTTLS, AUTH (any account:
// it stands in for the mail provider's sign-in), MAIL, RCPT, DATA, RSET, NOOP and QUIT. Each message
// becomes a file STATE_DIR/mail/<timestamp>-<n>.eml. Mono's SmtpClient asks for TLS 1.0, which stubs/run
// lets through by lowering OpenSSL's security level for this program.
using System.Net;
using System.Net.Security;
using System.Net.Sockets;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace Stubs;

static class Smtp
{
    static int count;

    /// <summary>Writes one message to the mail folder and gives its path.</summary>
    public static string Save(string message)
    {
        var file = Path.Combine(Program.State, "mail", $"{DateTime.Now:yyyyMMdd-HHmmss-fff}-{Interlocked.Increment(ref count)}.eml");
        File.WriteAllText(file, message);
        return file;
    }

    public static void Start(IPAddress address, int port, X509Certificate2 certificate)
    {
        var listener = new TcpListener(address, port);
        listener.Start();
        Task.Run(async () =>
        {
            while (true) _ = Session(await listener.AcceptTcpClientAsync(), certificate);
        });
    }

    static async Task Session(TcpClient client, X509Certificate2 certificate)
    {
        using var _ = client;
        Stream stream = client.GetStream();
        StreamReader reader = null;
        StreamWriter writer = null;
        void Attach()
        {
            reader = new StreamReader(stream, Encoding.UTF8);
            writer = new StreamWriter(stream, new UTF8Encoding(false)) { AutoFlush = true, NewLine = "\r\n" };
        }
        Task Say(string reply) => writer.WriteLineAsync(reply);
        Attach();
        var tls = false;
        string from = null;
        var to = new List<string>();
        try
        {
            await Say("220 smtp.office365.com ESMTP stand-in");
            for (string line; (line = await reader.ReadLineAsync()) != null;)
            {
                var verb = line.Split(' ')[0].ToUpperInvariant();
                var argument = line.Length > verb.Length ? line[(verb.Length + 1)..] : "";
                switch (verb)
                {
                    case "EHLO":
                        await Say("250-smtp.office365.com\r\n" + (tls ? "250-AUTH LOGIN PLAIN" : "250-STARTTLS") + "\r\n250 8BITMIME");
                        break;
                    case "HELO":
                        await Say("250 smtp.office365.com");
                        break;
                    case "STARTTLS":
                        await Say("220 2.0.0 Ready to start TLS");
                        var ssl = new SslStream(stream);
                        await ssl.AuthenticateAsServerAsync(certificate);
                        stream = ssl;
                        Attach();
                        tls = true;
                        from = null;
                        to.Clear();
                        break;
                    // AUTH is accepted at any point, before STARTTLS too, although EHLO offers it
                    // only after TLS; smtp.office365.com takes AUTH only over TLS.
                    case "AUTH":
                        var parts = argument.Split(' ');
                        if (parts[0].Equals("LOGIN", StringComparison.OrdinalIgnoreCase))
                        {
                            if (parts.Length < 2)
                            {
                                await Say("334 VXNlcm5hbWU6"); // "Username:"
                                await reader.ReadLineAsync();
                            }
                            await Say("334 UGFzc3dvcmQ6"); // "Password:"
                            await reader.ReadLineAsync();
                        }
                        else if (parts.Length < 2)
                        {
                            await Say("334 ");
                            await reader.ReadLineAsync();
                        }
                        await Say("235 2.7.0 Authentication successful");
                        break;
                    case "MAIL":
                        from = argument;
                        to.Clear();
                        await Say("250 2.1.0 OK");
                        break;
                    case "RCPT":
                        to.Add(argument);
                        await Say("250 2.1.5 OK");
                        break;
                    // DATA is taken and the message saved even with no MAIL or RCPT before it; a
                    // standard SMTP server answers such a DATA with 503.
                    case "DATA":
                        await Say("354 End data with <CR><LF>.<CR><LF>");
                        var message = new StringBuilder();
                        for (string data; (data = await reader.ReadLineAsync()) != ".";)
                        {
                            if (data == null) return;
                            message.Append(data.StartsWith('.') ? data[1..] : data).Append("\r\n");
                        }
                        var file = Save(message.ToString());
                        Program.Log($"SMTP smtp.office365.com {from} {string.Join(" ", to)} -> {Path.GetFileName(file)}");
                        from = null;
                        to.Clear();
                        await Say("250 2.0.0 OK queued");
                        break;
                    case "RSET":
                        from = null;
                        to.Clear();
                        await Say("250 2.0.0 OK");
                        break;
                    case "NOOP":
                        await Say("250 2.0.0 OK");
                        break;
                    case "QUIT":
                        await Say("221 2.0.0 Bye");
                        return;
                    default:
                        await Say("502 5.5.2 Command not recognized");
                        break;
                }
            }
        }
        catch (Exception e)
        {
            Program.Log($"SMTP error {e.GetBaseException().Message}");
        }
    }
}
