// Stand-in for SQL Server, which can't be had here. It speaks just enough TDS (7.4, without
// encryption) for Mono's managed SqlClient: pre-login, LOGIN7 (any user, password and database),
// SQL batches and sp_executesql RPCs. Each request runs as it is, with its parameters, on its own
// SQLite connection to the stubs' database; results go back as nvarchar, int and bit columns and
// SQLite's errors as TDS errors.
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Text;
using Microsoft.Data.Sqlite;

namespace Stubs;

public static class TdsServer
{
    /// <summary>
    /// The packet size is fixed and announced in the login reply whatever size LOGIN7 asks for,
    /// whereas SQL Server works with the size the client requests.
    /// </summary>
    const int PacketSize = 4096;
    const byte Done = 0xFD, DoneProc = 0xFE, DoneInProc = 0xFF;
    const int DoneMore = 0x01, DoneError = 0x02, DoneCount = 0x10, DoneAttention = 0x20;
    const int CmdSelect = 0xC1, CmdDml = 0xC5, CmdExecute = 0xE0;
    // SQL_Latin1_General_CP1_CI_AS
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    // Starts listening and returns at once; connections are served on background tasks.
    public static void Start(IPAddress address, int port, string dbPath, Action<string> log)
    {
        var listener = new TcpListener(address, port);
        listener.Start();
        Task.Run(async () =>
        {
            while (true)
            {
                var client = await listener.AcceptTcpClientAsync();
                _ = Task.Run(() => Serve(client, dbPath, log));
            }
        });
    }

    static void Serve(TcpClient client, string dbPath, Action<string> log)
    {
        using var _ = client;
        var stream = client.GetStream();
        var peer = ((IPEndPoint)client.Client.RemoteEndPoint!).Address.ToString();
        try
        {
            while (true)
            {
                // The status flag 0x08 (reset connection) of pooled connections needs nothing: a
                // session here holds no state.
                var (type, data) = ReadMessage(stream);
                var output = new MemoryStream();
                var w = new BinaryWriter(output);
                switch (type)
                {
                    case 0x12: PreLogin(w); break;
                    case 0x10: Login(w, data); break;
                    case 0x01: Batch(w, data, dbPath, peer, log); break;
                    case 0x03: Rpc(w, data, dbPath, peer, log); break;
                    // Attention: the request was already answered; acknowledge the cancel.
                    case 0x06: WriteDone(w, Done, DoneAttention, 0, 0); break;
                    default: WriteDone(w, Done, 0, 0, 0); break;
                }
                WriteMessage(stream, output.ToArray());
            }
        }
        catch (IOException) { }
    }

    static (byte Type, byte[] Data) ReadMessage(Stream stream)
    {
        var data = new MemoryStream();
        var header = new byte[8];
        do
        {
            stream.ReadExactly(header);
            var body = new byte[(header[2] << 8 | header[3]) - 8];
            stream.ReadExactly(body);
            data.Write(body);
        } while ((header[1] & 0x01) == 0);
        return (header[0], data.ToArray());
    }

    // Sends a tabular result (type 4) in packets of the negotiated size.
    static void WriteMessage(Stream stream, byte[] data)
    {
        int chunk = PacketSize - 8, id = 1;
        for (int at = 0; at == 0 || at < data.Length; at += chunk, id++)
        {
            int n = Math.Min(chunk, data.Length - at), length = n + 8;
            stream.Write(new byte[] { 0x04, (byte)(at + n >= data.Length ? 1 : 0), (byte)(length >> 8), (byte)length, 0, 0, (byte)id, 0 });
            stream.Write(data, at, n);
        }
    }

    static void PreLogin(BinaryWriter w)
    {
        // VERSION, ENCRYPTION = ENCRYPT_NOT_SUP, INSTOPT = valid, MARS = off
        var options = new (byte Id, byte[] Value)[] { (0, new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }), (4, new byte[] { 0 }) };
        int offset = options.Length * 5 + 1;
        foreach (var (id, value) in options)
        {
            w.Write(id);
            w.Write(new byte[] { (byte)(offset >> 8), (byte)offset, 0, (byte)value.Length });
            offset += value.Length;
        }
        w.Write((byte)0xFF);
        foreach (var (_, value) in options) w.Write(value);
    }

    static void Login(BinaryWriter w, byte[] login)
    {
        // The database's offset and length (in characters) stand at 68 and 70 of LOGIN7.
        var database = Encoding.Unicode.GetString(login, BitConverter.ToUInt16(login, 68), BitConverter.ToUInt16(login, 70) * 2);
        if (database == "") database = "master";
        WriteToken(w, 0xE3, () => { w.Write((byte)1); WriteBString(w, database); WriteBString(w, "master"); });
        WriteToken(w, 0xE3, () => { w.Write((byte)7); w.Write((byte)Collation.Length); w.Write(Collation); w.Write((byte)0); });
        WriteToken(w, 0xE3, () => { w.Write((byte)4); WriteBString(w, PacketSize.ToString()); WriteBString(w, PacketSize.ToString()); });
        WriteToken(w, 0xAD, () => { w.Write((byte)1); w.Write(new byte[] { 0x74, 0, 0, 0x04 }); WriteBString(w, "TDS stand-in"); w.Write(new byte[] { 15, 0, 0x07, 0xD0 }); });
        WriteDone(w, Done, 0, 0, 0);
    }

    static void Batch(BinaryWriter w, byte[] data, string dbPath, string peer, Action<string> log)
    {
        // ALL_HEADERS, then the statements as UTF-16
        int headers = BitConverter.ToInt32(data, 0);
        var sql = Encoding.Unicode.GetString(data, headers, data.Length - headers);
        var (status, command, count) = Execute(w, sql, new List<(string, object)>(), Done, dbPath, peer, log);
        WriteDone(w, Done, status, command, count);
    }

    static void Rpc(BinaryWriter w, byte[] data, string dbPath, string peer, Action<string> log)
    {
        var r = new BinaryReader(new MemoryStream(data), Encoding.Unicode);
        int status = 0, command = 0;
        long count = 0;
        try
        {
            r.BaseStream.Position = r.ReadInt32();
            int nameLength = r.ReadUInt16();
            var proc = nameLength == 0xFFFF ? (r.ReadUInt16() == 10 ? "sp_executesql" : "") : ReadUnicode(r, nameLength * 2);
            if (proc != "sp_executesql") throw new NotSupportedException("Only sp_executesql is served, not " + proc);
            r.ReadUInt16();
            var parameters = new List<(string Name, object Value)>();
            while (r.BaseStream.Position < r.BaseStream.Length)
            {
                var name = ReadUnicode(r, r.ReadByte() * 2);
                r.ReadByte();
                parameters.Add((name, ReadValue(r)));
            }
            // @stmt, @params (the declarations), then the values
            (status, command, count) = Execute(w, (string)parameters[0].Value, parameters.Skip(2).ToList(), DoneInProc, dbPath, peer, log);
        }
        catch (Exception e)
        {
            WriteError(w, e.Message);
            status = DoneError;
        }
        WriteDone(w, DoneInProc, status, command, count);
        w.Write((byte)0x79);
        w.Write(0);
        WriteDone(w, DoneProc, status & DoneError, CmdExecute, 0);
    }

    /// <summary>
    /// Only integer, bit, float and character parameters are read; any other type, such as a date
    /// or decimal, fails the whole RPC, where SQL Server would accept it.
    /// </summary>
    static object ReadValue(BinaryReader r)
    {
        byte type = r.ReadByte();
        switch (type)
        {
            case 0x26: case 0x68: case 0x6D: // INTN, BITN, FLTN
                r.ReadByte();
                var b = r.ReadBytes(r.ReadByte());
                if (b.Length == 0) return DBNull.Value;
                if (type == 0x68) return b[0] != 0;
                if (type == 0x6D) return b.Length == 4 ? BitConverter.ToSingle(b) : BitConverter.ToDouble(b);
                return b.Length switch { 1 => b[0], 2 => BitConverter.ToInt16(b), 4 => BitConverter.ToInt32(b), _ => BitConverter.ToInt64(b) };
            case 0xE7: case 0xEF: case 0xA7: case 0xAF: // NVARCHAR, NCHAR, VARCHAR, CHAR
                int max = r.ReadUInt16();
                r.ReadBytes(Collation.Length);
                byte[]? bytes;
                if (max == 0xFFFF) bytes = ReadPlp(r);
                else { int n = r.ReadUInt16(); bytes = n == 0xFFFF ? null : r.ReadBytes(n); }
                if (bytes == null) return DBNull.Value;
                return (type is 0xE7 or 0xEF ? Encoding.Unicode : Encoding.Latin1).GetString(bytes);
            default:
                throw new NotSupportedException($"Parameter type 0x{type:X2} is not served");
        }
    }

    // A partially length-prefixed value: total length, then chunks up to one of length 0.
    static byte[]? ReadPlp(BinaryReader r)
    {
        if (r.ReadUInt64() == ulong.MaxValue) return null;
        var data = new MemoryStream();
        for (int n; (n = r.ReadInt32()) != 0;) data.Write(r.ReadBytes(n));
        return data.ToArray();
    }

    // Runs the statements and writes their results; returns the closing DONE's status, command
    // and row count.
    static (int Status, int Command, long Count) Execute(BinaryWriter w, string sql, List<(string Name, object Value)> parameters, byte doneToken, string dbPath, string peer, Action<string> log)
    {
        log($"TDS {peer} {sql.Trim()} [{string.Join(", ", parameters.Select(p => $"{p.Name}={p.Value}"))}]");
        try
        {
            // With a new SQLite connection for each request, nothing lasts from one request to the
            // next in a session: an open transaction, temporary table or SET option ends with the
            // request, where SQL Server keeps them for the session.
            using var connection = new SqliteConnection("Data Source=" + dbPath);
            connection.Open();
            using var command = new SqliteCommand(sql, connection);
            foreach (var (name, value) in parameters) command.Parameters.AddWithValue(name, value);
            using var reader = command.ExecuteReader();
            do
            {
                if (reader.FieldCount == 0) continue;
                // Declared types (for expressions the first row's value type); values that don't fit go as text
                var declared = Enumerable.Range(0, reader.FieldCount).Select(i => reader.GetDataTypeName(i).ToUpperInvariant()).ToArray();
                var rows = new List<object[]>();
                while (reader.Read())
                {
                    var row = new object[reader.FieldCount];
                    reader.GetValues(row);
                    rows.Add(row);
                }
                bool All(int i, Func<object, bool> fits) => rows.All(row => row[i] is DBNull || fits(row[i]));
                var types = declared.Select((d, i) => d.Contains("BIT") && All(i, v => v is long) ? 'b'
                    : d.Contains("INT") && All(i, v => v is long l && l == (int)l) ? 'i'
                    : All(i, v => !(v is string s && s.Length > 4000)) ? 's' : 'm').ToArray();
                WriteResults(w, Enumerable.Range(0, reader.FieldCount).Select(reader.GetName).ToArray(), types, rows);
                WriteDone(w, doneToken, DoneMore | DoneCount, CmdSelect, rows.Count);
            } while (reader.NextResult());
            return reader.RecordsAffected < 0 ? (0, 0, 0) : (DoneCount, CmdDml, reader.RecordsAffected);
        }
        catch (Exception e)
        {
            WriteError(w, e.Message);
            return (DoneError, 0, 0);
        }
    }

    // COLMETADATA and one ROW a row; types: b = bit, i = int, s = nvarchar(4000), m = nvarchar(max).
    static void WriteResults(BinaryWriter w, string[] names, char[] types, List<object[]> rows)
    {
        w.Write((byte)0x81);
        w.Write((ushort)names.Length);
        for (int i = 0; i < names.Length; i++)
        {
            w.Write(0u);
            w.Write((ushort)0x0001); // nullable
            if (types[i] == 'b') w.Write(new byte[] { 0x68, 1 });
            else if (types[i] == 'i') w.Write(new byte[] { 0x26, 4 });
            else { w.Write((byte)0xE7); w.Write((ushort)(types[i] == 'm' ? 0xFFFF : 8000)); w.Write(Collation); }
            WriteBString(w, names[i]);
        }
        foreach (var row in rows)
        {
            w.Write((byte)0xD1);
            for (int i = 0; i < row.Length; i++)
            {
                var value = row[i];
                bool isNull = value is DBNull;
                if (types[i] == 'b') { w.Write((byte)(isNull ? 0 : 1)); if (!isNull) w.Write(Convert.ToInt64(value) != 0); }
                else if (types[i] == 'i') { w.Write((byte)(isNull ? 0 : 4)); if (!isNull) w.Write(Convert.ToInt32(value)); }
                else
                {
                    var bytes = isNull ? null : Encoding.Unicode.GetBytes(Convert.ToString(value, CultureInfo.InvariantCulture)!);
                    if (types[i] == 's') { w.Write((ushort)(bytes?.Length ?? 0xFFFF)); if (bytes != null) w.Write(bytes); }
                    else if (bytes == null) w.Write(ulong.MaxValue);
                    else { w.Write((ulong)bytes.Length); w.Write(bytes.Length); w.Write(bytes); w.Write(0); }
                }
            }
        }
    }

    /// <summary>
    /// Every error goes out as number 50000, state 1, severity 16 with SQLite's message, so callers
    /// can't tell errors apart by number as they can with SQL Server.
    /// </summary>
    static void WriteError(BinaryWriter w, string message) => WriteToken(w, 0xAA, () =>
    {
        w.Write(50000);
        w.Write((byte)1); // state
        w.Write((byte)16); // severity
        w.Write((ushort)message.Length);
        w.Write(Encoding.Unicode.GetBytes(message));
        WriteBString(w, "stubs");
        WriteBString(w, "");
        w.Write(1); // line
    });

    static void WriteDone(BinaryWriter w, byte token, int status, int command, long count)
    {
        w.Write(token);
        w.Write((ushort)status);
        w.Write((ushort)command);
        w.Write(count);
    }

    // A token with a two-byte length before its body.
    static void WriteToken(BinaryWriter w, byte token, Action body)
    {
        w.Write(token);
        long at = w.BaseStream.Position;
        w.Write((ushort)0);
        body();
        long end = w.BaseStream.Position;
        w.BaseStream.Position = at;
        w.Write((ushort)(end - at - 2));
        w.BaseStream.Position = end;
    }

    static void WriteBString(BinaryWriter w, string s)
    {
        w.Write((byte)s.Length);
        w.Write(Encoding.Unicode.GetBytes(s));
    }

    static string ReadUnicode(BinaryReader r, int bytes) => Encoding.Unicode.GetString(r.ReadBytes(bytes));
}
