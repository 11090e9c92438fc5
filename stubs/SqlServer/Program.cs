// Stand-in for SQL Server, which can't be had here: a plain TDS server on 127.0.0.1 (port 1433 by
// default) that speaks enough of the protocol for Mono's System.Data.SqlClient. PRELOGIN answers
// that encryption is not supported, LOGIN7 accepts any SQL or integrated login, and each SQL
// batch or sp_executesql call is handed to SQLite; a trailing FOR XML RAW is rendered here as SQL
// Server does. At start it loads a SQL script (003_part/northwind.sql) into a fresh in-memory
// database.
// Usage: SqlServer SCRIPT.sql [PORT]
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml;
using Microsoft.Data.Sqlite;

static class Program
{
    const string XmlColumn = "XML_F52E2B61-18A1-11d1-B105-00805F49916B";
    // SQL_Latin1_General_CP1_CI_AS
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    static readonly Regex ForXmlRaw = new(@"\s+FOR\s+XML\s+RAW\s*;?\s*$", RegexOptions.IgnoreCase);
    static readonly SqliteConnection Db = new("Data Source=:memory:");

    static void Main(string[] args)
    {
        Db.Open();
        using (var load = Db.CreateCommand())
        {
            load.CommandText = File.ReadAllText(args[0]);
            load.ExecuteNonQuery();
        }
        int port = args.Length > 1 ? int.Parse(args[1]) : 1433;
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}");
        while (true)
        {
            TcpClient client = listener.AcceptTcpClient();
            Task.Run(() => Serve(client));
        }
    }

    static void Serve(TcpClient client)
    {
        using (client)
        using (NetworkStream stream = client.GetStream())
        {
            try
            {
                while (ReadMessage(stream, out byte type, out byte[] payload))
                {
                    byte[] answer = type switch
                    {
                        0x12 => Prelogin(),
                        0x10 => Login(payload),
                        0x01 => Batch(payload),
                        0x03 => Rpc(payload),
                        0x06 => Done(0xFD, 0x0020, 0, 0),
                        _ => Failure($"Unsupported TDS request type 0x{type:X2}", 0xFD),
                    };
                    Send(stream, answer);
                }
            }
            catch (IOException) { }
        }
    }

    // ---- packets ----

    static bool ReadMessage(Stream stream, out byte type, out byte[] payload)
    {
        var message = new MemoryStream();
        byte[] header = new byte[8];
        type = 0;
        payload = null;
        do
        {
            if (!ReadExactly(stream, header)) return false;
            type = header[0];
            byte[] body = new byte[((header[2] << 8) | header[3]) - 8];
            if (!ReadExactly(stream, body)) return false;
            message.Write(body);
        } while ((header[1] & 0x01) == 0);
        payload = message.ToArray();
        return true;
    }

    static bool ReadExactly(Stream stream, byte[] buffer)
    {
        int read = 0;
        while (read < buffer.Length)
        {
            int n = stream.Read(buffer, read, buffer.Length - read);
            if (n == 0) return false;
            read += n;
        }
        return true;
    }

    static void Send(Stream stream, byte[] message)
    {
        // Replies go out in 4096-byte packets whatever size the client asked for, whereas SQL
        // Server uses the packet size agreed at login.
        const int packetSize = 4096;
        int offset = 0;
        byte packetId = 1;
        do
        {
            int length = Math.Min(packetSize - 8, message.Length - offset);
            bool last = offset + length == message.Length;
            int total = length + 8;
            stream.Write(new byte[] { 0x04, (byte)(last ? 1 : 0), (byte)(total >> 8), (byte)total, 0, 0, packetId++, 0 });
            stream.Write(message, offset, length);
            offset += length;
        } while (offset < message.Length);
        stream.Flush();
    }

    // ---- login ----

    static byte[] Prelogin()
    {
        // VERSION, ENCRYPTION (2 = not supported), INSTOPT, MARS; then their data.
        byte[][] data = { new byte[] { 11, 0, 0x0C, 0x38, 0, 0 }, new byte[] { 0x02 }, new byte[] { 0 }, new byte[] { 0 } };
        byte[] tokens = { 0x00, 0x01, 0x02, 0x04 };
        var w = new BinaryWriter(new MemoryStream());
        int offset = tokens.Length * 5 + 1;
        for (int i = 0; i < tokens.Length; i++)
        {
            w.Write(tokens[i]);
            w.Write(new byte[] { (byte)(offset >> 8), (byte)offset, 0, (byte)data[i].Length });
            offset += data[i].Length;
        }
        w.Write((byte)0xFF);
        foreach (byte[] d in data) w.Write(d);
        return ((MemoryStream)w.BaseStream).ToArray();
    }

    static byte[] Login(byte[] login7)
    {
        var w = new BinaryWriter(new MemoryStream());
        // The login packet is never read, so every session starts in northwind, whereas SQL Server
        // opens the database the login names or the login's default.
        EnvChange(w, 1, BVarChar("northwind"), BVarChar("master"));
        EnvChange(w, 7, new byte[] { 5 }.Concat(Collation).ToArray(), new byte[] { 0 });
        EnvChange(w, 4, BVarChar("4096"), BVarChar("4096"));
        var ack = new BinaryWriter(new MemoryStream());
        ack.Write((byte)1);
        ack.Write(new byte[] { 0x74, 0x00, 0x00, 0x04 });
        ack.Write(BVarChar("SQL Server stand-in"));
        ack.Write(new byte[] { 11, 0, 0x0C, 0x38 });
        Token(w, 0xAD, ack);
        w.Write(Done(0xFD, 0, 0, 0));
        return ((MemoryStream)w.BaseStream).ToArray();
    }

    static void EnvChange(BinaryWriter w, byte type, byte[] newValue, byte[] oldValue)
    {
        var body = new BinaryWriter(new MemoryStream());
        body.Write(type);
        body.Write(newValue);
        body.Write(oldValue);
        Token(w, 0xE3, body);
    }

    static void Token(BinaryWriter w, byte token, BinaryWriter body)
    {
        byte[] bytes = ((MemoryStream)body.BaseStream).ToArray();
        w.Write(token);
        w.Write((ushort)bytes.Length);
        w.Write(bytes);
    }

    static byte[] BVarChar(string s) => new[] { (byte)s.Length }.Concat(Encoding.Unicode.GetBytes(s)).ToArray();

    static byte[] UsVarChar(string s) => BitConverter.GetBytes((ushort)s.Length).Concat(Encoding.Unicode.GetBytes(s)).ToArray();

    // ---- requests ----

    static byte[] Batch(byte[] payload)
    {
        int headers = BitConverter.ToInt32(payload, 0);
        string sql = Encoding.Unicode.GetString(payload, headers, payload.Length - headers);
        return Execute(sql, new List<SqliteParameter>(), false);
    }

    static byte[] Rpc(byte[] payload)
    {
        var r = new BinaryReader(new MemoryStream(payload));
        r.ReadBytes(r.ReadInt32() - 4);
        ushort nameLength = r.ReadUInt16();
        string proc = nameLength == 0xFFFF ? "#" + r.ReadUInt16() : Encoding.Unicode.GetString(r.ReadBytes(nameLength * 2));
        r.ReadUInt16();
        // Any other procedure is refused, unlike SQL Server, which runs any stored procedure
        // called by name or id.
        if (proc != "#10" && !proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            return Failure("Only sp_executesql is served, not " + proc, 0xFE);
        var values = new List<(string Name, object Value)>();
        try
        {
            while (r.BaseStream.Position < r.BaseStream.Length)
            {
                string name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2));
                r.ReadByte();
                values.Add((name, ReadValue(r)));
            }
        }
        catch (NotSupportedException e)
        {
            return Failure(e.Message, 0xFE);
        }
        var parameters = values.Skip(2).Select(v => new SqliteParameter(v.Name, v.Value ?? DBNull.Value)).ToList();
        return Execute((string)values[0].Value, parameters, true);
    }

    static object ReadValue(BinaryReader r)
    {
        byte type = r.ReadByte();
        switch (type)
        {
            case 0xE7: case 0xEF: case 0xA7: case 0xAF:
            {
                ushort max = r.ReadUInt16();
                r.ReadBytes(5);
                byte[] bytes;
                if (max == 0xFFFF)
                {
                    if (r.ReadUInt64() == ulong.MaxValue) return null;
                    var plp = new MemoryStream();
                    for (uint chunk = r.ReadUInt32(); chunk != 0; chunk = r.ReadUInt32()) plp.Write(r.ReadBytes((int)chunk));
                    bytes = plp.ToArray();
                }
                else
                {
                    ushort length = r.ReadUInt16();
                    if (length == 0xFFFF) return null;
                    bytes = r.ReadBytes(length);
                }
                return type == 0xE7 || type == 0xEF ? Encoding.Unicode.GetString(bytes) : Encoding.Latin1.GetString(bytes);
            }
            case 0x26:
            {
                r.ReadByte();
                byte length = r.ReadByte();
                return length switch { 0 => null, 1 => r.ReadByte(), 2 => r.ReadInt16(), 4 => r.ReadInt32(), _ => r.ReadInt64() };
            }
            default:
                // Only character and integer parameter types are read, and any other type fails
                // the request, though SQL Server accepts them.
                throw new NotSupportedException($"Unsupported parameter type 0x{type:X2}");
        }
    }

    // ---- execution ----

    static byte[] Execute(string sql, List<SqliteParameter> parameters, bool rpc)
    {
        bool forXml = ForXmlRaw.IsMatch(sql);
        sql = ForXmlRaw.Replace(sql, "");
        var names = new List<string>();
        var rows = new List<object[]>();
        int affected;
        try
        {
            lock (Db)
            {
                using var command = Db.CreateCommand();
                // The text runs as SQLite SQL, so T-SQL that SQLite lacks fails here where SQL
                // Server would run it.
                command.CommandText = sql;
                command.Parameters.AddRange(parameters);
                using var reader = command.ExecuteReader();
                for (int i = 0; i < reader.FieldCount; i++) names.Add(reader.GetName(i));
                while (reader.Read())
                {
                    object[] row = new object[reader.FieldCount];
                    reader.GetValues(row);
                    rows.Add(row);
                }
                affected = reader.RecordsAffected;
            }
        }
        catch (SqliteException e)
        {
            return Failure(e.Message, rpc ? (byte)0xFE : (byte)0xFD);
        }
        var w = new BinaryWriter(new MemoryStream());
        if (forXml)
        {
            string xml = RawXml(names, rows);
            names = new List<string> { XmlColumn };
            rows = Enumerable.Range(0, (xml.Length + 2032) / 2033)
                .Select(i => new object[] { xml.Substring(i * 2033, Math.Min(2033, xml.Length - i * 2033)) }).ToList();
        }
        if (names.Count > 0) WriteResult(w, names, rows);
        int count = names.Count > 0 ? rows.Count : Math.Max(affected, 0);
        if (rpc)
        {
            w.Write(Done(0xFF, 0x0010, 0xC1, count));
            w.Write((byte)0x79);
            w.Write(0);
            w.Write(Done(0xFE, 0, 0xE0, 0));
        }
        else
        {
            w.Write(Done(0xFD, 0x0010, 0xC1, count));
        }
        return ((MemoryStream)w.BaseStream).ToArray();
    }

    // FOR XML RAW: one <row/> per row, its non-null columns as attributes.
    static string RawXml(List<string> names, List<object[]> rows)
    {
        var xml = new StringBuilder();
        foreach (object[] row in rows)
        {
            xml.Append("<row");
            for (int i = 0; i < names.Count; i++)
            {
                if (row[i] is DBNull) continue;
                string value = Convert.ToString(row[i], CultureInfo.InvariantCulture)
                    .Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("\"", "&quot;")
                    .Replace("\r", "&#x0D;").Replace("\n", "&#x0A;").Replace("\t", "&#x09;");
                xml.Append(' ').Append(XmlConvert.EncodeLocalName(names[i])).Append("=\"").Append(value).Append('"');
            }
            xml.Append("/>");
        }
        return xml.ToString();
    }

    enum Kind { Text, Integer, Real }

    static void WriteResult(BinaryWriter w, List<string> names, List<object[]> rows)
    {
        var kinds = new Kind[names.Count];
        var wide = new bool[names.Count];
        for (int i = 0; i < names.Count; i++)
        {
            var present = rows.Select(row => row[i]).Where(v => v is not DBNull).ToList();
            // Each column's type is taken from the values returned: integer if every value is an
            // integer, real if every value is an integer or real, otherwise text, with all-NULL
            // columns as text. SQL Server reports the declared column type instead.
            kinds[i] = present.Count == 0 || present.Any(v => v is not long && v is not double) ? Kind.Text
                : present.All(v => v is long) ? Kind.Integer : Kind.Real;
            wide[i] = present.Any(v => Convert.ToString(v, CultureInfo.InvariantCulture).Length > 4000);
        }
        w.Write((byte)0x81);
        w.Write((ushort)names.Count);
        for (int i = 0; i < names.Count; i++)
        {
            w.Write(0u);
            w.Write((ushort)0x0001);
            if (kinds[i] == Kind.Text)
            {
                w.Write((byte)0xE7);
                w.Write((ushort)(wide[i] ? 0xFFFF : 8000));
                w.Write(Collation);
            }
            else
            {
                w.Write((byte)(kinds[i] == Kind.Integer ? 0x26 : 0x6D));
                w.Write((byte)8);
            }
            w.Write(BVarChar(names[i]));
        }
        foreach (object[] row in rows)
        {
            w.Write((byte)0xD1);
            for (int i = 0; i < names.Count; i++)
            {
                object v = row[i];
                if (kinds[i] != Kind.Text)
                {
                    if (v is DBNull) { w.Write((byte)0); continue; }
                    w.Write((byte)8);
                    if (kinds[i] == Kind.Integer) w.Write((long)v); else w.Write(Convert.ToDouble(v, CultureInfo.InvariantCulture));
                    continue;
                }
                byte[] text = v is DBNull ? null : Encoding.Unicode.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture));
                if (!wide[i])
                {
                    w.Write(text == null ? (ushort)0xFFFF : (ushort)text.Length);
                    if (text != null) w.Write(text);
                }
                else if (text == null)
                {
                    w.Write(ulong.MaxValue);
                }
                else
                {
                    w.Write((ulong)text.Length);
                    w.Write((uint)text.Length);
                    w.Write(text);
                    w.Write(0u);
                }
            }
        }
    }

    static byte[] Done(byte token, ushort status, ushort command, long count)
    {
        var w = new BinaryWriter(new MemoryStream());
        w.Write(token);
        w.Write(status);
        w.Write(command);
        w.Write(count);
        return ((MemoryStream)w.BaseStream).ToArray();
    }

    // An ERROR token (number 50000, class 16) and the DONE that ends the request with its error bit.
    static byte[] Failure(string message, byte doneToken)
    {
        var w = new BinaryWriter(new MemoryStream());
        var error = new BinaryWriter(new MemoryStream());
        // Every error gets this one number and class, whereas SQL Server sends the number and
        // severity of the actual error.
        error.Write(50000);
        error.Write((byte)1);
        error.Write((byte)16);
        error.Write(UsVarChar(message));
        error.Write(BVarChar("localhost"));
        error.Write(BVarChar(""));
        error.Write(1);
        Token(w, 0xAA, error);
        w.Write(Done(doneToken, 0x0002, 0, 0));
        return ((MemoryStream)w.BaseStream).ToArray();
    }
}
