// A stand-in for SQL Server for this project's tests and example: listens on 127.0.0.1 at the
// port given (0 picks a free one) and answers System.Data.SqlClient's logins and stored-procedure
// calls. Usage: SqlServerStandIn PORT [seed.sql]
using System.Net;
using System.Net.Sockets;

int port = args.Length > 0 ? int.Parse(args[0]) : 14330;
var listener = new TcpListener(IPAddress.Loopback, port);
listener.Start();
port = ((IPEndPoint)listener.LocalEndpoint).Port;
var db = new Database(AppContext.BaseDirectory, $"127.0.0.1,{port}");
if (args.Length > 1) db.RunScript(File.ReadAllText(args[1]));
Console.WriteLine($"SqlServerStandIn listening on 127.0.0.1,{port}");

while (true)
{
    var client = listener.AcceptTcpClient();
    new Thread(() => Serve(client, db)) { IsBackground = true }.Start();
}

static void Serve(TcpClient client, Database db)
{
    using var _ = client;
    var stream = client.GetStream();
    int packetSize = 4096;
    try
    {
        for (var m = Tds.Read(stream); m != null; m = Tds.Read(stream))
        {
            var w = new TokenWriter();
            switch (m.Type)
            {
                case 0x12: // pre-login
                    Tds.Send(stream, Tds.PreloginResponse(), packetSize);
                    break;
                case 0x10: // login: any user, any password
                    var (version, size, database) = Tds.ParseLogin(m.Data);
                    w.EnvChange(1, database.Length > 0 ? database : "quaroVio", "master");
                    w.EnvCollation();
                    w.LoginAck(version);
                    w.EnvChange(4, size.ToString(), packetSize.ToString());
                    w.Done(0xFD, 0, 0, 0);
                    Tds.Send(stream, w.ToArray(), packetSize);
                    packetSize = size;
                    break;
                case 0x03: // stored procedure call
                    Tds.Send(stream, Rpc(m.Data, db), packetSize);
                    break;
                default: // attention (acknowledged), SQL batches (SET ..., reset) and the rest: done
                    w.Done(0xFD, (ushort)(m.Type == 0x06 ? 0x20 : 0), 0, 0);
                    Tds.Send(stream, w.ToArray(), packetSize);
                    break;
            }
        }
    }
    catch (IOException) { }
}

// The reply to a call: per statement its rows and count, then the return status; or the error,
// which the client raises as a SqlException with its number.
static byte[] Rpc(byte[] data, Database db)
{
    string proc = "";
    var w = new TokenWriter();
    try
    {
        var (name, parameters) = Tds.ParseRpc(data);
        proc = name;
        var result = db.Run(name, parameters);
        foreach (var s in result.Statements)
        {
            if (s.Columns != null)
            {
                w.ColMetadata(s.Columns);
                foreach (var row in s.Rows) w.Row(s.Columns, row);
            }
            w.Done(0xFF, 0x11, s.CurCmd, s.Count); // more, count
        }
        w.ReturnStatus(result.ReturnStatus);
        w.Done(0xFE, 0, 0xE0, 0);
        return w.ToArray();
    }
    catch (Exception e)
    {
        var (number, severity) = e is SqlError se ? (se.Number, se.Severity) : (50000, (byte)16);
        w = new TokenWriter();
        w.Error(number, severity, e.Message, proc);
        w.Done(0xFE, 0x02, 0xE0, 0); // error
        return w.ToArray();
    }
}
