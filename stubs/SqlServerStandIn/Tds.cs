// A stand-in for SQL Server for this project's tests and example: the TDS side of it, the
// packets and tokens that System.Data.SqlClient (Mono's managed one) sends and reads.
using System.Buffers.Binary;
using System.Globalization;
using System.Text;

/// <summary>
/// Turns client packets into messages, joining each packet's body until one is marked
/// end-of-message. LOGIN7 and RPC requests are unpacked through ByteReader into plain values and
/// RpcParam lists. Replies are built as tokens by TokenWriter, and Send splits the bytes into
/// packets of the negotiated size. A Column's Kind letter ties each result column's type to how
/// ColMetadata describes it and how Row encodes its values.
/// </summary>
record Message(byte Type, byte[] Data);

record Column(string Name, char Kind); // i int, l bigint, b bit, d datetime, f float, s nvarchar(max)

record RpcParam(string Name, object Value, bool Default);

static class Tds
{
    // SQL_Latin1_General_CP1_CI_AS, the collation the client stamps on its string parameters.
    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    static readonly DateTime BaseDate = new DateTime(1900, 1, 1);

    // One message: the packets up to the one marked end-of-message. Null at the end of the stream.
    public static Message Read(Stream s)
    {
        var data = new MemoryStream();
        var header = new byte[8];
        while (true)
        {
            if (s.ReadAtLeast(header, 8, false) < 8) return null;
            var body = new byte[(header[2] << 8 | header[3]) - 8];
            if (s.ReadAtLeast(body, body.Length, false) < body.Length) return null;
            data.Write(body);
            if ((header[1] & 1) != 0) return new Message(header[0], data.ToArray());
        }
    }

    // Sends a reply as tabular-result packets no larger than the negotiated packet size.
    public static void Send(Stream s, byte[] payload, int packetSize)
    {
        int offset = 0, id = 1;
        do
        {
            int n = Math.Min(packetSize - 8, payload.Length - offset);
            bool last = offset + n == payload.Length;
            // The SPID field of each packet header is always sent as 0 here, whereas SQL Server
            // sends the session's id.
            s.Write(new byte[] { 0x04, (byte)(last ? 1 : 0), (byte)((n + 8) >> 8), (byte)(n + 8), 0, 0, (byte)id++, 0 });
            s.Write(payload, offset, n);
            offset += n;
        } while (offset < payload.Length);
        s.Flush();
    }

    // Pre-login answer: version 12.0, encryption not supported (the login then goes in clear).
    public static byte[] PreloginResponse()
    {
        byte[] options = { 0x00, 6, 0x01, 1, 0x02, 1, 0x03, 0, 0x04, 1 };
        byte[] data = { 12, 0, 0x07, 0xD0, 0, 0, /*encryption*/ 0x02, /*instance*/ 0x00, /*mars*/ 0x00 };
        var ms = new MemoryStream();
        int offset = options.Length / 2 * 5 + 1;
        for (int i = 0; i < options.Length; i += 2)
        {
            ms.Write(new byte[] { options[i], (byte)(offset >> 8), (byte)offset, 0, options[i + 1] });
            offset += options[i + 1];
        }
        ms.WriteByte(0xFF);
        ms.Write(data);
        return ms.ToArray();
    }

    // LOGIN7: the TDS version, the packet size and the database the client asks for.
    public static (uint Version, int PacketSize, string Database) ParseLogin(byte[] d)
    {
        int ib = BitConverter.ToUInt16(d, 68), cch = BitConverter.ToUInt16(d, 70);
        return (BitConverter.ToUInt32(d, 4), Math.Clamp(BitConverter.ToInt32(d, 8), 512, 32767),
            Encoding.Unicode.GetString(d, ib, cch * 2));
    }

    // RPC request: the procedure name and its parameters with their values.
    public static (string Proc, List<RpcParam> Params) ParseRpc(byte[] d)
    {
        var r = new ByteReader(d);
        r.Pos = (int)r.UInt(); // skip ALL_HEADERS, whose length counts itself
        int nameLength = r.UShort();
        string proc = nameLength == 0xFFFF ? "#" + r.UShort() : r.Text(nameLength);
        r.UShort(); // option flags
        var list = new List<RpcParam>();
        while (r.Pos < d.Length)
        {
            string name = r.Text(r.Byte());
            byte status = r.Byte();
            list.Add(new RpcParam(name, r.TypedValue(), (status & 2) != 0));
        }
        return (proc, list);
    }

    public static DateTime FromTds(int days, int ticks) =>
        BaseDate.AddDays(days).AddTicks((long)Math.Round(ticks * (TimeSpan.TicksPerSecond / 300.0)));

    public static (int Days, int Ticks) ToTds(DateTime dt)
    {
        int days = (dt.Date - BaseDate).Days;
        int ticks = (int)Math.Round(dt.TimeOfDay.Ticks / (TimeSpan.TicksPerSecond / 300.0));
        return ticks >= 300 * 86400 ? (days + 1, 0) : (days, ticks);
    }
}

class ByteReader(byte[] d)
{
    public int Pos;
    public byte Byte() => d[Pos++];
    public ushort UShort() { Pos += 2; return BitConverter.ToUInt16(d, Pos - 2); }
    public uint UInt() { Pos += 4; return BitConverter.ToUInt32(d, Pos - 4); }
    public byte[] Bytes(int n) { Pos += n; return d[(Pos - n)..Pos]; }
    public string Text(int chars) => Encoding.Unicode.GetString(Bytes(chars * 2));

    // TYPE_INFO and value of one parameter; SQL NULL comes back as null.
    public object TypedValue()
    {
        byte type = Byte();
        switch (type)
        {
            case 0x26: case 0x68: case 0x6D: case 0x6F: // INTN, BITN, FLTN, DATETIMN
                Byte();
                int n = Byte();
                if (n == 0) return null;
                byte[] b = Bytes(n);
                return type switch
                {
                    0x26 => n switch { 1 => (long)b[0], 2 => BitConverter.ToInt16(b), 4 => BitConverter.ToInt32(b), _ => BitConverter.ToInt64(b) },
                    0x68 => b[0] != 0,
                    0x6D => n == 4 ? BitConverter.ToSingle(b) : BitConverter.ToDouble(b),
                    _ => n == 4 ? Tds.FromTds(BitConverter.ToUInt16(b), BitConverter.ToUInt16(b, 2) * 60 * 300)
                                : Tds.FromTds(BitConverter.ToInt32(b), BitConverter.ToInt32(b, 4)),
                };
            case 0xE7: case 0xEF: case 0xA7: case 0xAF: // NVARCHAR, NCHAR, VARCHAR, CHAR
                int max = UShort();
                Bytes(5); // collation
                byte[] s;
                if (max == 0xFFFF) s = Plp();
                else { int len = UShort(); s = len == 0xFFFF ? null : Bytes(len); }
                if (s == null) return null;
                return (type is 0xE7 or 0xEF ? Encoding.Unicode : Encoding.Latin1).GetString(s);
            default:
                throw new NotSupportedException($"parameter type 0x{type:X2} is not handled by the stand-in");
        }
    }

    // Partially length-prefixed value (varchar(max) and the like): chunks up to a zero length.
    byte[] Plp()
    {
        Pos += 8;
        if (BitConverter.ToUInt64(d, Pos - 8) == ulong.MaxValue) return null;
        var ms = new MemoryStream();
        for (int n = (int)UInt(); n > 0; n = (int)UInt()) ms.Write(Bytes(n));
        return ms.ToArray();
    }
}

// Builds the token stream of one reply.
class TokenWriter
{
    readonly MemoryStream ms = new();
    readonly BinaryWriter w;
    public TokenWriter() { w = new BinaryWriter(ms); }
    public byte[] ToArray() => ms.ToArray();

    static void BVarChar(BinaryWriter x, string s) { x.Write((byte)s.Length); x.Write(Encoding.Unicode.GetBytes(s)); }

    void WithLength(byte token, Action<BinaryWriter> body)
    {
        var inner = new MemoryStream();
        body(new BinaryWriter(inner));
        w.Write(token);
        w.Write((ushort)inner.Length);
        w.Write(inner.ToArray());
    }

    public void EnvChange(byte type, string newValue, string oldValue) =>
        WithLength(0xE3, x => { x.Write(type); BVarChar(x, newValue); BVarChar(x, oldValue); });

    public void EnvCollation() =>
        WithLength(0xE3, x => { x.Write((byte)7); x.Write((byte)5); x.Write(Tds.Collation); x.Write((byte)0); });

    public void LoginAck(uint tdsVersion) => WithLength(0xAD, x =>
    {
        x.Write((byte)1);
        x.Write(BinaryPrimitives.ReverseEndianness(tdsVersion));
        BVarChar(x, "SqlServerStandIn");
        x.Write(new byte[] { 12, 0, 0x07, 0xD0 });
    });

    // DONE (0xFD), DONEPROC (0xFE) or DONEINPROC (0xFF).
    public void Done(byte token, ushort status, ushort curCmd, long count)
    {
        w.Write(token); w.Write(status); w.Write(curCmd); w.Write(count);
    }

    public void ReturnStatus(int value) { w.Write((byte)0x79); w.Write(value); }

    public void Error(int number, byte severity, string message, string proc) => WithLength(0xAA, x =>
    {
        // The error state is always 1 here, whereas SQL Server's state differs from one error to
        // another.
        x.Write(number); x.Write((byte)1); x.Write(severity);
        x.Write((ushort)message.Length); x.Write(Encoding.Unicode.GetBytes(message));
        BVarChar(x, "SqlServerStandIn"); BVarChar(x, proc); x.Write(1);
    });

    /// <summary>
    /// Every column is marked nullable here, and every column that is not a number, bit or date
    /// goes out as nvarchar(max) with one fixed collation. SQL Server instead describes each
    /// column's declared type, length and nullability.
    /// </summary>
    public void ColMetadata(Column[] columns)
    {
        w.Write((byte)0x81);
        w.Write((ushort)columns.Length);
        foreach (var c in columns)
        {
            w.Write(0u); // user type
            w.Write((ushort)1); // nullable
            switch (c.Kind)
            {
                case 'i': w.Write((byte)0x26); w.Write((byte)4); break;
                case 'l': w.Write((byte)0x26); w.Write((byte)8); break;
                case 'b': w.Write((byte)0x68); w.Write((byte)1); break;
                case 'f': w.Write((byte)0x6D); w.Write((byte)8); break;
                case 'd': w.Write((byte)0x6F); w.Write((byte)8); break;
                default: w.Write((byte)0xE7); w.Write((ushort)0xFFFF); w.Write(Tds.Collation); break;
            }
            BVarChar(w, c.Name);
        }
    }

    public void Row(Column[] columns, object[] values)
    {
        w.Write((byte)0xD1);
        for (int i = 0; i < columns.Length; i++)
        {
            object v = values[i];
            var inv = CultureInfo.InvariantCulture;
            if (v is null or DBNull)
            {
                if (columns[i].Kind == 's') w.Write(ulong.MaxValue); else w.Write((byte)0);
                continue;
            }
            switch (columns[i].Kind)
            {
                case 'i': w.Write((byte)4); w.Write(Convert.ToInt32(v, inv)); break;
                case 'l': w.Write((byte)8); w.Write(Convert.ToInt64(v, inv)); break;
                case 'b': w.Write((byte)1); w.Write((byte)(Convert.ToInt64(v, inv) != 0 ? 1 : 0)); break;
                case 'f': w.Write((byte)8); w.Write(Convert.ToDouble(v, inv)); break;
                case 'd':
                    var (days, ticks) = Tds.ToTds(v as DateTime? ?? DateTime.Parse(Convert.ToString(v, inv), inv));
                    w.Write((byte)8); w.Write(days); w.Write(ticks);
                    break;
                default:
                    byte[] b = Encoding.Unicode.GetBytes(Convert.ToString(v, inv));
                    w.Write((ulong)b.Length);
                    if (b.Length > 0) { w.Write(b.Length); w.Write(b); }
                    w.Write(0);
                    break;
            }
        }
    }
}
