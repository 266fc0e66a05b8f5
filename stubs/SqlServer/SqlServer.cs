// Stand-in for Microsoft SQL Server: no SQL Server can be had on this machine.
// It speaks TDS 7.x on 127.0.0.1:1433 (pre-login without encryption, login, SQL batches, RPC
// sp_executesql with typed parameters, result sets, row counts, errors) and answers SQL Browser
// requests on UDP 1434 for the instance VSTE. The SQL runs as it stands on SQLite
// (Mono.Data.Sqlite), one database file per catalog; a new catalog is made from
// database/<catalog>.sql of the main code, each one that has a schema there when the stand-in starts.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using Mono.Data.Sqlite;

namespace SqlServerStandIn
{
    public static class Program
    {
        static string dataDir, schemaDir;

        public static void Main(string[] args)
        {
            dataDir = args.Length > 0 ? args[0] : "sqldata";
            schemaDir = args.Length > 1 ? args[1] : "database";
            Directory.CreateDirectory(dataDir);
            foreach (string schema in Directory.GetFiles(schemaDir, "*.sql"))
                OpenCatalog(Path.GetFileNameWithoutExtension(schema)).Dispose();
            new Thread(Browser) { IsBackground = true }.Start();
            var listener = new TcpListener(IPAddress.Loopback, 1433);
            listener.Start();
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:1433");
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
            }
        }

        // SQL Browser: a CLNT_UCAST_INST request (0x04 + instance name) gets the instance's port.
        static void Browser()
        {
            var udp = new UdpClient(new IPEndPoint(IPAddress.Loopback, 1434));
            while (true)
            {
                var from = new IPEndPoint(IPAddress.Any, 0);
                byte[] req = udp.Receive(ref from);
                // The stub answers every request of type 2 to 4 with the same fixed one-instance
                // reply and never reads the instance name, whereas SQL Server Browser replies
                // about the instance that a unicast request names.
                if (req.Length == 0 || req[0] < 2 || req[0] > 4) continue;
                byte[] text = Encoding.ASCII.GetBytes("ServerName;DEVBOX-01;InstanceName;VSTE;IsClustered;No;Version;9.00.1399.06;tcp;1433;;");
                var resp = new byte[text.Length + 3];
                resp[0] = 5;
                resp[1] = (byte)text.Length;
                resp[2] = (byte)(text.Length >> 8);
                Array.Copy(text, 0, resp, 3, text.Length);
                udp.Send(resp, resp.Length, from);
            }
        }

        static readonly object catalogLock = new object();

        public static SqliteConnection OpenCatalog(string catalog)
        {
            string name = catalog.ToLowerInvariant();
            string file = Path.Combine(dataDir, name + ".db");
            lock (catalogLock)
            {
                bool isNew = !File.Exists(file);
                var conn = new SqliteConnection("Data Source=" + file + ";Version=3");
                conn.Open();
                string schema = Path.Combine(schemaDir, name + ".sql");
                if (isNew && File.Exists(schema))
                {
                    using (var cmd = new SqliteCommand(File.ReadAllText(schema), conn))
                        cmd.ExecuteNonQuery();
                }
                return conn;
            }
        }
    }

    class Session
    {
        const byte SELECT = 0xC1, INSERT = 0xC3, DELETE = 0xC4, UPDATE = 0xC5;
        static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

        readonly TcpClient client;
        readonly Stream stream;
        int packetSize = 4096;
        SqliteConnection db;

        public Session(TcpClient client)
        {
            this.client = client;
            stream = client.GetStream();
        }

        public void Run()
        {
            try
            {
                byte type;
                byte[] msg;
                while ((msg = ReadMessage(out type)) != null)
                {
                    switch (type)
                    {
                        case 0x12: PreLogin(); break;
                        case 0x10: Login(msg); break;
                        case 0x01: Batch(msg); break;
                        case 0x03: Rpc(msg); break;
                        // Transaction manager requests get a bare DONE and change nothing, so a
                        // transaction begun through SqlClient neither groups nor rolls back
                        // statements here, and SQLite commits each one on its own; SQL Server
                        // carries such requests out.
                        case 0x0E: Send(Done(0xFD, 0, 0, 0)); break;
                        case 0x06: Send(Done(0xFD, 0x20, 0, 0)); break;
                    }
                }
            }
            catch (IOException) { }
            catch (Exception ex) { Console.Error.WriteLine(ex); }
            finally
            {
                if (db != null) db.Dispose();
                client.Close();
            }
        }

        byte[] ReadMessage(out byte type)
        {
            var body = new MemoryStream();
            type = 0;
            var header = new byte[8];
            while (true)
            {
                if (!ReadFull(header, 8)) return null;
                type = header[0];
                int length = (header[2] << 8) | header[3];
                var data = new byte[length - 8];
                if (!ReadFull(data, data.Length)) return null;
                body.Write(data, 0, data.Length);
                if ((header[1] & 1) != 0) return body.ToArray();
            }
        }

        bool ReadFull(byte[] buf, int count)
        {
            int read = 0;
            while (read < count)
            {
                int n = stream.Read(buf, read, count - read);
                if (n <= 0) return false;
                read += n;
            }
            return true;
        }

        // Sends one tabular-result message, split into packets of the negotiated size.
        void Send(byte[] payload, byte type = 0x04)
        {
            int max = packetSize - 8, offset = 0, id = 1;
            do
            {
                int len = Math.Min(max, payload.Length - offset);
                bool last = offset + len >= payload.Length;
                var packet = new byte[len + 8];
                packet[0] = type;
                packet[1] = (byte)(last ? 1 : 0);
                packet[2] = (byte)((len + 8) >> 8);
                packet[3] = (byte)(len + 8);
                packet[6] = (byte)id++;
                Array.Copy(payload, offset, packet, 8, len);
                stream.Write(packet, 0, packet.Length);
                offset += len;
            } while (offset < payload.Length);
            stream.Flush();
        }

        /// <summary>
        /// The client's pre-login message is never read, and the reply always says encryption is
        /// not supported, where SQL Server answers according to the client's options and its own
        /// settings.
        /// </summary>
        void PreLogin()
        {
            // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS (off).
            var w = new MemoryStream();
            byte[][] values = { new byte[] { 9, 0, 0x05, 0x77, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[4], new byte[] { 0 } };
            int offset = values.Length * 5 + 1;
            for (int i = 0; i < values.Length; i++)
            {
                w.WriteByte((byte)i);
                w.WriteByte((byte)(offset >> 8)); w.WriteByte((byte)offset);
                w.WriteByte((byte)(values[i].Length >> 8)); w.WriteByte((byte)values[i].Length);
                offset += values[i].Length;
            }
            w.WriteByte(0xFF);
            foreach (byte[] v in values) w.Write(v, 0, v.Length);
            Send(w.ToArray());
        }

        /// <summary>
        /// No user name or password is read or checked, so any login succeeds once its catalog
        /// opens; SQL Server rejects wrong credentials.
        /// </summary>
        void Login(byte[] msg)
        {
            uint tdsVersion = BitConverter.ToUInt32(msg, 4);
            if (tdsVersion != 0x72090002 && tdsVersion != 0x730A0003 && tdsVersion != 0x730B0003) tdsVersion = 0x74000004;
            int requested = BitConverter.ToInt32(msg, 8);
            if (requested >= 512 && requested <= 32767) packetSize = requested;
            string catalog = LoginString(msg, 68);
            if (catalog == "") catalog = "master";
            var w = new BinaryWriter(new MemoryStream(), Encoding.Unicode);
            try
            {
                // Any catalog name opens, since SQLite makes a missing file, which stays empty
                // unless a schema of that name exists; SQL Server refuses a login to a database it
                // lacks, with error 4060.
                db = Program.OpenCatalog(catalog);
            }
            catch (Exception ex)
            {
                w.Write(Error(4060, "Cannot open database \"" + catalog + "\" requested by the login. " + ex.Message));
                w.Write(Done(0xFD, 0x02, 0, 0));
                Send(Stream(w));
                return;
            }
            EnvChange(w, 1, catalog, "master");
            EnvChange(w, 2, "us_english", "");
            EnvChange(w, 4, packetSize.ToString(CultureInfo.InvariantCulture), "4096");
            // Collation (type 7): five bytes new, none old.
            w.Write((byte)0xE3); w.Write((ushort)8); w.Write((byte)7); w.Write((byte)5); w.Write(Collation); w.Write((byte)0);
            string prog = "Microsoft SQL Server";
            w.Write((byte)0xAD);
            w.Write((ushort)(1 + 4 + 1 + prog.Length * 2 + 4));
            w.Write((byte)1);
            w.Write(BitConverter.GetBytes(tdsVersion).ReverseBytes());
            w.Write((byte)prog.Length); w.Write(Encoding.Unicode.GetBytes(prog));
            w.Write(new byte[] { 9, 0, 5, 0x77 });
            w.Write(Done(0xFD, 0, 0, 0));
            Send(Stream(w));
        }

        static string LoginString(byte[] msg, int at)
        {
            int offset = BitConverter.ToUInt16(msg, at), chars = BitConverter.ToUInt16(msg, at + 2);
            return Encoding.Unicode.GetString(msg, offset, chars * 2);
        }

        static void EnvChange(BinaryWriter w, byte type, string now, string old)
        {
            w.Write((byte)0xE3);
            w.Write((ushort)(3 + 2 * (now.Length + old.Length)));
            w.Write(type);
            w.Write((byte)now.Length); w.Write(Encoding.Unicode.GetBytes(now));
            w.Write((byte)old.Length); w.Write(Encoding.Unicode.GetBytes(old));
        }

        static byte[] Stream(BinaryWriter w)
        {
            w.Flush();
            return ((MemoryStream)w.BaseStream).ToArray();
        }

        static int SkipHeaders(byte[] msg)
        {
            // ALL_HEADERS: a total length that counts itself.
            return msg.Length >= 4 && BitConverter.ToInt32(msg, 0) >= 4 && BitConverter.ToInt32(msg, 0) < msg.Length ? BitConverter.ToInt32(msg, 0) : 0;
        }

        void Batch(byte[] msg)
        {
            int start = SkipHeaders(msg);
            string sql = Encoding.Unicode.GetString(msg, start, msg.Length - start);
            var w = new BinaryWriter(new MemoryStream());
            Execute(w, sql, new Dictionary<string, object>(), 0xFD);
            Send(Stream(w));
        }

        void Rpc(byte[] msg)
        {
            var r = new BinaryReader(new MemoryStream(msg), Encoding.Unicode);
            r.BaseStream.Position = SkipHeaders(msg);
            string proc;
            ushort nameLen = r.ReadUInt16();
            if (nameLen == 0xFFFF) proc = r.ReadUInt16() == 10 ? "sp_executesql" : "";
            else proc = Encoding.Unicode.GetString(r.ReadBytes(nameLen * 2));
            r.ReadUInt16();
            var values = new List<KeyValuePair<string, object>>();
            while (r.BaseStream.Position < r.BaseStream.Length)
            {
                string name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2));
                // The parameter status flags are skipped, so output parameters never get a value
                // back, which SQL Server would return.
                r.ReadByte();
                values.Add(new KeyValuePair<string, object>(name, ReadValue(r)));
            }
            var w = new BinaryWriter(new MemoryStream());
            // Only sp_executesql runs; any other procedure name gets error 2812, where SQL Server
            // runs a stored procedure of that name.
            if (proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) && values.Count > 0)
            {
                var parameters = new Dictionary<string, object>();
                // The second argument, the parameter declarations, is skipped, so values keep the
                // types they were sent in instead of being converted to the declared types as SQL
                // Server does.
                for (int i = 2; i < values.Count; i++) parameters[values[i].Key] = values[i].Value;
                Execute(w, (string)values[0].Value, parameters, 0xFF);
            }
            else
            {
                w.Write(Error(2812, "Could not find stored procedure '" + proc + "'."));
                w.Write(Done(0xFF, 0x02, 0, 0));
            }
            w.Write((byte)0x79); w.Write(0);
            w.Write(Done(0xFE, 0, 0, 0));
            Send(Stream(w));
        }

        // Reads a parameter's TYPE_INFO and value as SqlClient sends them.
        static object ReadValue(BinaryReader r)
        {
            byte type = r.ReadByte();
            switch (type)
            {
                case 0xE7: case 0xEF: case 0xA7: case 0xAF:
                {
                    ushort max = r.ReadUInt16();
                    r.ReadBytes(5);
                    Encoding enc = type == 0xE7 || type == 0xEF ? Encoding.Unicode : Encoding.GetEncoding(1252);
                    if (max == 0xFFFF)
                    {
                        ulong total = r.ReadUInt64();
                        if (total == ulong.MaxValue) return null;
                        var buf = new MemoryStream();
                        for (uint chunk = r.ReadUInt32(); chunk != 0; chunk = r.ReadUInt32())
                            buf.Write(r.ReadBytes((int)chunk), 0, (int)chunk);
                        return enc.GetString(buf.ToArray());
                    }
                    ushort len = r.ReadUInt16();
                    return len == 0xFFFF ? null : enc.GetString(r.ReadBytes(len));
                }
                case 0xA5: case 0xAD:
                {
                    r.ReadUInt16();
                    ushort len = r.ReadUInt16();
                    return len == 0xFFFF ? null : r.ReadBytes(len);
                }
                case 0x26: case 0x68: case 0x6D:
                {
                    r.ReadByte();
                    byte len = r.ReadByte();
                    byte[] b = r.ReadBytes(len);
                    if (len == 0) return null;
                    if (type == 0x68) return b[0] != 0;
                    if (type == 0x6D) return len == 4 ? (double)BitConverter.ToSingle(b, 0) : BitConverter.ToDouble(b, 0);
                    return len == 1 ? b[0] : len == 2 ? BitConverter.ToInt16(b, 0) : len == 4 ? BitConverter.ToInt32(b, 0) : BitConverter.ToInt64(b, 0);
                }
                case 0x6A: case 0x6C:
                {
                    r.ReadByte(); r.ReadByte();
                    byte scale = r.ReadByte();
                    byte len = r.ReadByte();
                    if (len == 0) return null;
                    bool positive = r.ReadByte() == 1;
                    var bits = new int[4];
                    byte[] mag = r.ReadBytes(len - 1);
                    for (int i = 0; i < mag.Length / 4; i++) bits[i] = BitConverter.ToInt32(mag, i * 4);
                    return new decimal(bits[0], bits[1], bits[2], !positive, scale);
                }
                default:
                    // Parameter types not handled above, dates among them, throw here, which Run
                    // logs before closing the connection; SQL Server accepts them.
                    throw new NotSupportedException("parameter type 0x" + type.ToString("X2"));
            }
        }

        // Runs each statement of the text on the catalog and writes its results.
        void Execute(BinaryWriter w, string sql, Dictionary<string, object> parameters, byte doneToken)
        {
            List<string> statements = Split(sql);
            for (int s = 0; s < statements.Count; s++)
            {
                ushort more = (ushort)(s < statements.Count - 1 ? 1 : 0);
                try
                {
                    // Each statement runs as SQLite SQL, so T-SQL that SQLite does not understand
                    // fails with error 50000 and SQLite's message instead of running as it would
                    // on SQL Server.
                    using (var cmd = new SqliteCommand(statements[s], db))
                    {
                        foreach (Match m in Regex.Matches(statements[s], @"@\w+"))
                        {
                            object value;
                            if (!cmd.Parameters.Contains(m.Value) && parameters.TryGetValue(m.Value, out value))
                                cmd.Parameters.Add(new SqliteParameter(m.Value, value ?? DBNull.Value));
                        }
                        using (SqliteDataReader reader = cmd.ExecuteReader())
                        {
                            if (reader.FieldCount > 0)
                            {
                                long rows = WriteResult(w, reader);
                                w.Write(Done(doneToken, (ushort)(0x10 | more), SELECT, rows));
                            }
                            else
                            {
                                string verb = statements[s].TrimStart().Split(' ', '\t', '\r', '\n')[0].ToUpperInvariant();
                                byte cmdType = verb == "INSERT" ? INSERT : verb == "UPDATE" ? UPDATE : verb == "DELETE" ? DELETE : (byte)0;
                                w.Write(Done(doneToken, (ushort)((cmdType != 0 ? 0x10 : 0) | more), cmdType, Math.Max(reader.RecordsAffected, 0)));
                            }
                        }
                    }
                }
                catch (SqliteException ex)
                {
                    bool unique = ex.Message.IndexOf("UNIQUE", StringComparison.OrdinalIgnoreCase) >= 0;
                    // Any SQLite error that mentions UNIQUE becomes 2627 with a primary-key
                    // message, even for a unique index, which SQL Server reports as 2601.
                    w.Write(Error(unique ? 2627 : 50000, unique ? "Violation of PRIMARY KEY constraint. Cannot insert duplicate key. " + ex.Message : ex.Message));
                    w.Write(Done(doneToken, 0x02, 0, 0));
                    // The statements after a failing one never run, whereas SQL Server goes on
                    // with the batch after an error such as 2627 that ends only its own statement.
                    return;
                }
            }
        }

        static List<string> Split(string sql)
        {
            var list = new List<string>();
            var current = new StringBuilder();
            char quote = '\0';
            foreach (char c in sql)
            {
                if (quote != '\0') { if (c == quote) quote = '\0'; }
                else if (c == '\'' || c == '"') quote = c;
                else if (c == '[') quote = ']';
                else if (c == ';')
                {
                    if (current.ToString().Trim() != "") list.Add(current.ToString());
                    current.Clear();
                    continue;
                }
                current.Append(c);
            }
            if (current.ToString().Trim() != "") list.Add(current.ToString());
            return list;
        }

        enum Kind { Text, Int, BigInt, Bit, Decimal, Float }

        long WriteResult(BinaryWriter w, SqliteDataReader reader)
        {
            int n = reader.FieldCount;
            var rows = new List<object[]>();
            while (reader.Read())
            {
                var row = new object[n];
                for (int i = 0; i < n; i++) row[i] = reader.IsDBNull(i) ? null : reader.GetValue(i);
                rows.Add(row);
            }
            var kinds = new Kind[n];
            var precision = new byte[n];
            var scale = new byte[n];
            w.Write((byte)0x81);
            w.Write((ushort)n);
            for (int i = 0; i < n; i++)
            {
                string decl = (reader.GetDataTypeName(i) ?? "").ToLowerInvariant();
                object sample = null;
                foreach (object[] row in rows) if (row[i] != null) { sample = row[i]; break; }
                Match dec = Regex.Match(decl, @"^(decimal|numeric)\s*(\(\s*(\d+)\s*(,\s*(\d+))?\s*\))?");
                if (decl.StartsWith("bit")) kinds[i] = Kind.Bit;
                else if (dec.Success)
                {
                    kinds[i] = Kind.Decimal;
                    precision[i] = dec.Groups[3].Success ? byte.Parse(dec.Groups[3].Value) : (byte)18;
                    scale[i] = dec.Groups[5].Success ? byte.Parse(dec.Groups[5].Value) : (byte)0;
                }
                else if (decl == "int" || decl == "integer" || decl == "smallint" || decl == "tinyint") kinds[i] = Kind.Int;
                else if (decl == "bigint") kinds[i] = Kind.BigInt;
                else if (decl == "real" || decl == "float" || decl == "double") kinds[i] = Kind.Float;
                else if (decl.Contains("char") || decl.Contains("text")) kinds[i] = Kind.Text;
                else if (sample is long || sample is int) kinds[i] = Kind.BigInt;
                else if (sample is double) kinds[i] = Kind.Float;
                else if (sample is decimal) { kinds[i] = Kind.Decimal; precision[i] = 38; scale[i] = 10; }
                else kinds[i] = Kind.Text;
                w.Write(0);
                w.Write((ushort)0x09);
                switch (kinds[i])
                {
                    // Every column of this kind is described as nvarchar of 8000 bytes, whatever
                    // type and length it was declared with; SQL Server reports the declared type.
                    case Kind.Text: w.Write((byte)0xE7); w.Write((ushort)8000); w.Write(Collation); break;
                    case Kind.Int: w.Write((byte)0x26); w.Write((byte)4); break;
                    case Kind.BigInt: w.Write((byte)0x26); w.Write((byte)8); break;
                    case Kind.Bit: w.Write((byte)0x68); w.Write((byte)1); break;
                    case Kind.Float: w.Write((byte)0x6D); w.Write((byte)8); break;
                    case Kind.Decimal: w.Write((byte)0x6A); w.Write((byte)17); w.Write(precision[i]); w.Write(scale[i]); break;
                }
                string name = reader.GetName(i);
                w.Write((byte)name.Length); w.Write(Encoding.Unicode.GetBytes(name));
            }
            foreach (object[] row in rows)
            {
                w.Write((byte)0xD1);
                for (int i = 0; i < n; i++) WriteValue(w, kinds[i], scale[i], row[i]);
            }
            return rows.Count;
        }

        static void WriteValue(BinaryWriter w, Kind kind, byte scale, object value)
        {
            if (value == null)
            {
                if (kind == Kind.Text) w.Write((ushort)0xFFFF); else w.Write((byte)0);
                return;
            }
            var inv = CultureInfo.InvariantCulture;
            switch (kind)
            {
                case Kind.Text:
                    byte[] text = Encoding.Unicode.GetBytes(value is byte[] ? Encoding.UTF8.GetString((byte[])value) : Convert.ToString(value, inv));
                    w.Write((ushort)text.Length); w.Write(text);
                    break;
                case Kind.Int: w.Write((byte)4); w.Write(Convert.ToInt32(value, inv)); break;
                case Kind.BigInt: w.Write((byte)8); w.Write(Convert.ToInt64(value, inv)); break;
                case Kind.Bit:
                    bool bit = value is string ? ((string)value).Trim() == "1" || ((string)value).Trim().Equals("true", StringComparison.OrdinalIgnoreCase) : Convert.ToBoolean(value, inv);
                    w.Write((byte)1); w.Write((byte)(bit ? 1 : 0));
                    break;
                case Kind.Float: w.Write((byte)8); w.Write(Convert.ToDouble(value, inv)); break;
                case Kind.Decimal:
                    decimal d = Math.Round(Convert.ToDecimal(value, inv), scale);
                    decimal scaled = Math.Abs(d);
                    for (int i = 0; i < scale; i++) scaled *= 10;
                    int[] bits = decimal.GetBits(decimal.Truncate(scaled));
                    w.Write((byte)17); w.Write((byte)(d < 0 ? 0 : 1));
                    w.Write(bits[0]); w.Write(bits[1]); w.Write(bits[2]); w.Write(0);
                    break;
            }
        }

        static byte[] Done(byte token, ushort status, ushort curCmd, long rows)
        {
            var w = new BinaryWriter(new MemoryStream());
            w.Write(token); w.Write(status); w.Write(curCmd); w.Write(rows);
            return Stream(w);
        }

        static byte[] Error(int number, string message)
        {
            var body = new BinaryWriter(new MemoryStream());
            body.Write(number); body.Write((byte)1); body.Write((byte)16);
            body.Write((ushort)message.Length); body.Write(Encoding.Unicode.GetBytes(message));
            body.Write((byte)0); body.Write((byte)0); body.Write(1);
            byte[] b = Stream(body);
            var w = new BinaryWriter(new MemoryStream());
            w.Write((byte)0xAA); w.Write((ushort)b.Length); w.Write(b);
            return Stream(w);
        }
    }

    static class Bytes
    {
        public static byte[] ReverseBytes(this byte[] b)
        {
            Array.Reverse(b);
            return b;
        }
    }
}
