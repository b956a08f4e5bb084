// Stand-in for SQL Server, for running the programs and their tests where there is none. It listens on
// loopback port 1433 and speaks just the TDS that SqlClient uses here: pre-login (no encryption), login
// and SQL batches, which it runs on a small Northwind store in SQLite, seeded from northwind.sql.
using System.Buffers.Binary;
using System.Net;
using System.Net.Sockets;
using System.Text;
using Microsoft.Data.Sqlite;

const byte PreLogin = 0x12, Login7 = 0x10, SqlBatch = 0x01, Reply = 0x04;
const ushort DoneError = 0x0002, DoneCount = 0x0010;

var store = new SqliteConnection("Data Source=:memory:");
store.Open();
using (var seed = store.CreateCommand())
{
    seed.CommandText = "PRAGMA foreign_keys = ON;" + File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "northwind.sql"));
    seed.ExecuteNonQuery();
}

foreach (var address in new[] { IPAddress.Loopback, IPAddress.IPv6Loopback })
{
    var listener = new TcpListener(address, 1433);
    listener.Start();
    _ = Task.Run(async () =>
    {
        while (true) _ = Serve(await listener.AcceptTcpClientAsync());
    });
}
Console.WriteLine("SQL Server stand-in listening on port 1433");
await Task.Delay(Timeout.Infinite);

async Task Serve(TcpClient client)
{
    using var _ = client;
    var stream = client.GetStream();
    try
    {
        while (true)
        {
            var (type, data) = await Receive(stream);
            byte[] answer = type switch
            {
                // VERSION and ENCRYPTION options; 0x02: encryption not supported.
                PreLogin => [0x00, 0, 11, 0, 6, 0x01, 0, 17, 0, 1, 0xFF, 16, 0, 0, 0, 0, 0, 0x02],
                Login7 => LoginReply(LoginString(data, 68)), // 68: where the database name is given
                SqlBatch => Execute(BatchText(data)),
                _ => Failure(50000, $"The SQL Server stand-in does not take TDS messages of type {type}."),
            };
            await Send(stream, answer);
        }
    }
    catch (EndOfStreamException) { }
    catch (IOException) { }
}

byte[] LoginReply(string database)
{
    if (!database.Equals("Northwind", StringComparison.OrdinalIgnoreCase))
        return Failure(4060, $"Cannot open database \"{database}\" requested by the login. The login failed.");
    // LOGINACK: interface T-SQL, TDS 7.4, program name and version.
    var name = Encoding.Unicode.GetBytes("SQL Server stand-in");
    byte[] ack = [0x01, 0x74, 0x00, 0x00, 0x04, (byte)(name.Length / 2), .. name, 16, 0, 0, 0];
    return [0xAD, .. BitConverter.GetBytes((ushort)ack.Length), .. ack, .. Done(0, 0)];
}

byte[] Execute(string sql)
{
    lock (store)
    {
        try
        {
            using var command = store.CreateCommand();
            command.CommandText = sql;
            return Done(DoneCount, command.ExecuteNonQuery());
        }
        catch (SqliteException e) when (e.SqliteExtendedErrorCode == 787) // SQLITE_CONSTRAINT_FOREIGNKEY
        {
            string verb = sql.Trim().Split(' ')[0].ToUpperInvariant();
            // As SQL Server does, an INFO token 3621 of class 0 follows the error.
            return Failure(547, $"The {verb} statement conflicted with the REFERENCE constraint. The conflict occurred in database \"Northwind\".",
                Token(0xAB, 3621, 0, "The statement has been terminated."));
        }
        catch (SqliteException e)
        {
            return Failure(50000, e.Message);
        }
    }
}

// An ERROR token of class 16, then any further tokens, then DONE with its error bit.
static byte[] Failure(int number, string message, params byte[] more) =>
    [.. Token(0xAA, number, 16, message), .. more, .. Done(DoneError, 0)];

// An ERROR (0xAA) or INFO (0xAB) token: state 1, no server or procedure name, line 1.
static byte[] Token(byte token, int number, byte @class, string message)
{
    byte[] body = [.. BitConverter.GetBytes(number), 1, @class, .. BitConverter.GetBytes((ushort)message.Length), .. Encoding.Unicode.GetBytes(message), 0, 0, .. BitConverter.GetBytes(1)];
    return [token, .. BitConverter.GetBytes((ushort)body.Length), .. body];
}

static byte[] Done(ushort status, long rows) =>
    [0xFD, .. BitConverter.GetBytes(status), 0, 0, .. BitConverter.GetBytes(rows)];

// A login7 string: its offset and length in characters stand at the given place of the fixed part.
static string LoginString(byte[] login, int at) =>
    Encoding.Unicode.GetString(login, BinaryPrimitives.ReadUInt16LittleEndian(login.AsSpan(at)), 2 * BinaryPrimitives.ReadUInt16LittleEndian(login.AsSpan(at + 2)));

// A batch's text follows its ALL_HEADERS block, whose first four bytes give its length.
static string BatchText(byte[] batch)
{
    int headers = (int)BinaryPrimitives.ReadUInt32LittleEndian(batch);
    return Encoding.Unicode.GetString(batch, headers, batch.Length - headers);
}

// Reads one message, which may span several packets; the last has the end-of-message bit.
static async Task<(byte Type, byte[] Data)> Receive(NetworkStream stream)
{
    var data = new List<byte>();
    var header = new byte[8];
    do
    {
        await stream.ReadExactlyAsync(header);
        var body = new byte[BinaryPrimitives.ReadUInt16BigEndian(header.AsSpan(2)) - 8];
        await stream.ReadExactlyAsync(body);
        data.AddRange(body);
    } while ((header[1] & 0x01) == 0);
    return (header[0], data.ToArray());
}

static async Task Send(NetworkStream stream, byte[] data)
{
    var header = new byte[] { Reply, 0x01, 0, 0, 0, 0, 1, 0 };
    BinaryPrimitives.WriteUInt16BigEndian(header.AsSpan(2), (ushort)(data.Length + 8));
    await stream.WriteAsync(header.Concat(data).ToArray());
}
