// Part of the SQL Server stand-in: one client connection. Each TDS request (login, SQL batch,
// RPC, transaction request) is carried out on this connection's own MariaDB connection, and
// MariaDB's results go back as TDS tokens.
using System.Data;
using System.Net.Sockets;
using System.Text;
using MySqlConnector;

namespace SqlServerStandIn;

/// <summary>
/// Serves one client connection. Run reads each TDS message, dispatches it by packet type and sends
/// back the token stream built in a memory buffer, split into packets of the negotiated size. On
/// any exception that buffer is discarded and replaced by an ERROR token and a DONE with the error
/// flag. Login opens the session's MariaDB connection, which batches, RPCs, procedure calls and
/// transaction requests then share along with the current transaction, so a login must come before
/// them.
/// </summary>
sealed class TdsSession
{
    const byte BATCH = 0x01, RPC = 0x03, REPLY = 0x04, ATTENTION = 0x06, TRANSACTION = 0x0E, LOGIN7 = 0x10, PRELOGIN = 0x12;
    const byte TOKEN_COLMETADATA = 0x81, TOKEN_ROW = 0xD1, TOKEN_DONE = 0xFD, TOKEN_DONEPROC = 0xFE, TOKEN_DONEINPROC = 0xFF,
        TOKEN_RETURNSTATUS = 0x79, TOKEN_RETURNVALUE = 0xAC, TOKEN_ERROR = 0xAA, TOKEN_ENVCHANGE = 0xE3, TOKEN_LOGINACK = 0xAD;
    const ushort DONE_MORE = 0x01, DONE_ERROR = 0x02, DONE_COUNT = 0x10, DONE_ATTN = 0x20;
    const int PROC_SP_EXECUTESQL = 10;

    readonly TcpClient client;
    readonly NetworkStream stream;
    readonly string mariadb, schemas;
    MySqlConnection db;
    MySqlTransaction transaction;
    long transactionId;
    string loginDatabase;
    int packetSize = 4096;

    public TdsSession(TcpClient client, string mariadb, string schemas)
    {
        this.client = client;
        stream = client.GetStream();
        this.mariadb = mariadb;
        this.schemas = schemas;
    }

    public void Run()
    {
        try
        {
            while (true)
            {
                (byte type, byte status, byte[] payload) = ReadMessage();
                if (type == 0) break;
                if ((status & 0x18) != 0) ResetConnection();
                var reply = new MemoryStream();
                var w = new BinaryWriter(reply, Encoding.Unicode);
                try
                {
                    switch (type)
                    {
                        case PRELOGIN: PreLogin(w); break;
                        case LOGIN7: Login(payload, w); break;
                        case BATCH: Batch(payload, w); break;
                        case RPC: Rpc(payload, w); break;
                        case TRANSACTION: TransactionRequest(payload, w); break;
                        // An attention only gets its acknowledging DONE. Requests are handled one
                        // at a time, so nothing is cancelled, unlike SQL Server, which stops the
                        // running batch.
                        case ATTENTION: Done(w, TOKEN_DONE, DONE_ATTN, 0); break;
                        default: throw new NotSupportedException("TDS packet type 0x" + type.ToString("X2"));
                    }
                }
                catch (Exception e)
                {
                    reply.SetLength(0);
                    Error(w, e);
                    Done(w, type == RPC ? TOKEN_DONEPROC : TOKEN_DONE, DONE_ERROR, 0);
                }
                Send(reply.ToArray());
            }
        }
        catch (IOException) { }
        finally
        {
            db?.Dispose();
            client.Dispose();
        }
    }

    (byte, byte, byte[]) ReadMessage()
    {
        var payload = new MemoryStream();
        byte type = 0, first = 0;
        var header = new byte[8];
        for (bool firstPacket = true; ; firstPacket = false)
        {
            if (!ReadExactly(header)) return (0, 0, null);
            if (firstPacket) { type = header[0]; first = header[1]; }
            int length = header[2] << 8 | header[3];
            var body = new byte[length - 8];
            if (!ReadExactly(body)) return (0, 0, null);
            payload.Write(body);
            if ((header[1] & 0x01) != 0) break;
        }
        return (type, first, payload.ToArray());
    }

    bool ReadExactly(byte[] buffer)
    {
        for (int read = 0; read < buffer.Length;)
        {
            int n = stream.Read(buffer, read, buffer.Length - read);
            if (n == 0) return false;
            read += n;
        }
        return true;
    }

    void Send(byte[] data)
    {
        int room = packetSize - 8, offset = 0;
        byte packetId = 1;
        do
        {
            int n = Math.Min(room, data.Length - offset);
            bool last = offset + n >= data.Length;
            var packet = new byte[n + 8];
            packet[0] = REPLY; packet[1] = (byte)(last ? 1 : 0);
            packet[2] = (byte)((n + 8) >> 8); packet[3] = (byte)(n + 8);
            packet[6] = packetId++;
            Array.Copy(data, offset, packet, 8, n);
            stream.Write(packet);
            offset += n;
        } while (offset < data.Length);
    }

    // ---- login ----

    static void PreLogin(BinaryWriter w)
    {
        // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS (off), terminator.
        byte[][] options = { new byte[] { 16, 0, 0, 0, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[4], new byte[] { 0 } };
        int offset = options.Length * 5 + 1;
        for (int i = 0; i < options.Length; i++)
        {
            w.Write((byte)i);
            w.Write((byte)(offset >> 8)); w.Write((byte)offset);
            w.Write((byte)0); w.Write((byte)options[i].Length);
            offset += options[i].Length;
        }
        w.Write((byte)0xFF);
        foreach (byte[] o in options) w.Write(o);
    }

    void Login(byte[] payload, BinaryWriter w)
    {
        var r = new BinaryReader(new MemoryStream(payload));
        r.BaseStream.Position = 8;
        int requestedPacketSize = r.ReadInt32();
        if (requestedPacketSize >= 512 && requestedPacketSize <= 32767) packetSize = requestedPacketSize;
        r.BaseStream.Position = 36;
        var fields = new (int offset, int length)[9];
        for (int i = 0; i < fields.Length; i++) fields[i] = (r.ReadUInt16(), r.ReadUInt16());
        // Only the database name is read from the login. The user name and password are neither
        // checked nor passed on, whereas SQL Server rejects a login it cannot authenticate.
        string Field(int i) => Encoding.Unicode.GetString(payload, fields[i].offset, fields[i].length * 2);
        loginDatabase = Field(8);
        if (loginDatabase == "") loginDatabase = "master";

        db = new MySqlConnection(mariadb + ";AllowUserVariables=True");
        db.Open();
        UseDatabase(loginDatabase);

        EnvChange(w, 1, loginDatabase, "master");
        EnvChangeBytes(w, 7, TypeInfo.DefaultCollation, Array.Empty<byte>());
        EnvChange(w, 4, packetSize.ToString(), "4096");
        byte[] name = Encoding.Unicode.GetBytes("SQL Server stand-in");
        w.Write(TOKEN_LOGINACK);
        w.Write((ushort)(1 + 4 + 1 + name.Length + 4));
        w.Write((byte)1);
        w.Write(new byte[] { 0x74, 0x00, 0x00, 0x04 });
        w.Write((byte)(name.Length / 2)); w.Write(name);
        w.Write(new byte[] { 16, 0, 0, 0 });
        Done(w, TOKEN_DONE, 0, 0);
    }

    void UseDatabase(string name)
    {
        // Asking for master changes nothing, so the session stays in the database that the MariaDB
        // connection string opened rather than moving to SQL Server's master.
        if (name.Equals("master", StringComparison.OrdinalIgnoreCase)) return;
        try
        {
            db.ChangeDatabase(name);
        }
        catch (MySqlException)
        {
            throw new StandInException(4060, $"Cannot open database \"{name}\" requested by the login. The login failed.");
        }
    }

    void ResetConnection()
    {
        if (db == null) return;
        // A reset here only rolls back the open transaction and returns to the login database. SQL
        // Server's reset also clears other session state, such as temporary tables and SET
        // options, which stay as they are on the MariaDB connection.
        if (transaction != null) { transaction.Rollback(); transaction = null; }
        UseDatabase(loginDatabase);
    }

    // ---- requests ----

    static void SkipAllHeaders(BinaryReader r)
    {
        long start = r.BaseStream.Position;
        int total = r.ReadInt32();
        r.BaseStream.Position = start + total;
    }

    void Batch(byte[] payload, BinaryWriter w)
    {
        var r = new BinaryReader(new MemoryStream(payload));
        SkipAllHeaders(r);
        string sql = Encoding.Unicode.GetString(payload, (int)r.BaseStream.Position, payload.Length - (int)r.BaseStream.Position);
        if (TSql.AttachDatabase(sql) is string attach) { Attach(attach); Done(w, TOKEN_DONE, 0, 0); return; }
        using var cmd = Command(TSql.ToMariaDb(sql));
        Results(cmd, w, TOKEN_DONE);
        Done(w, TOKEN_DONE, 0, 0);
    }

    sealed class RpcParameter
    {
        public string Name;
        public byte Status;
        public TypeInfo Type;
        public object Value;
        public bool IsOutput => (Status & 0x01) != 0;
        public bool IsDefault => (Status & 0x02) != 0;
        public string Bare => Name.TrimStart('@');
    }

    void Rpc(byte[] payload, BinaryWriter w)
    {
        var r = new BinaryReader(new MemoryStream(payload), Encoding.Unicode);
        SkipAllHeaders(r);
        ushort nameLength = r.ReadUInt16();
        string proc = nameLength == 0xFFFF ? null : Encoding.Unicode.GetString(r.ReadBytes(nameLength * 2));
        int procId = nameLength == 0xFFFF ? r.ReadUInt16() : 0;
        r.ReadUInt16();
        var parameters = new List<RpcParameter>();
        while (r.BaseStream.Position < r.BaseStream.Length)
        {
            int b = r.BaseStream.ReadByte();
            if (b < 0 || b == 0xFF || b == 0x80) break;
            string name = Encoding.Unicode.GetString(r.ReadBytes(b * 2));
            var p = new RpcParameter { Name = name, Status = r.ReadByte() };
            p.Type = TypeInfo.Read(r);
            p.Value = p.Type.ReadValue(r);
            parameters.Add(p);
        }

        // Of the RPCs that name a procedure by id, only sp_executesql is carried out. Others, such
        // as sp_prepare or sp_execute, fail here, while SQL Server runs them.
        if (procId == PROC_SP_EXECUTESQL || string.Equals(proc, "sp_executesql", StringComparison.OrdinalIgnoreCase))
            ExecuteSql(parameters, w);
        else if (string.Equals(proc, "sp_attach_db", StringComparison.OrdinalIgnoreCase))
        {
            Attach(Convert.ToString(parameters.First(p => p.Bare.Equals("dbname", StringComparison.OrdinalIgnoreCase)).Value));
            ReturnStatus(w, 0);
            Done(w, TOKEN_DONEPROC, 0, 0);
        }
        else if (proc != null)
            CallProcedure(proc, parameters, w);
        else
            throw new NotSupportedException("RPC procedure id " + procId);
    }

    // sp_executesql: the statement, the parameter declarations, then the parameters by name.
    void ExecuteSql(List<RpcParameter> parameters, BinaryWriter w)
    {
        string sql = Convert.ToString(parameters[0].Value);
        using var cmd = Command(TSql.ToMariaDb(sql));
        // The declarations in the second parameter are skipped, so each value keeps its incoming
        // .NET type instead of being converted to the declared SQL type as SQL Server does.
        foreach (RpcParameter p in parameters.Skip(2))
            cmd.Parameters.AddWithValue(p.Name, p.Value ?? DBNull.Value);
        Results(cmd, w, TOKEN_DONEINPROC);
        ReturnStatus(w, 0);
        Done(w, TOKEN_DONEPROC, 0, 0);
    }

    // A stored procedure is the MariaDB procedure of the same name (any case), its parameters
    // matched by name without "@". Missing or DEFAULT parameters are NULL; output parameters go
    // through session variables and come back as RETURNVALUE tokens with the caller's types.
    void CallProcedure(string proc, List<RpcParameter> parameters, BinaryWriter w)
    {
        string bareProc = proc.Contains('.') ? proc[(proc.LastIndexOf('.') + 1)..] : proc;
        bareProc = bareProc.Trim('[', ']');
        var declared = new List<(string name, string mode)>();
        string realName = null, comment = "";
        using (var lookup = Command("SELECT r.ROUTINE_NAME, p.PARAMETER_NAME, p.PARAMETER_MODE, r.ROUTINE_COMMENT FROM information_schema.ROUTINES r " +
            "LEFT JOIN information_schema.PARAMETERS p ON p.SPECIFIC_SCHEMA = r.ROUTINE_SCHEMA AND p.SPECIFIC_NAME = r.ROUTINE_NAME AND p.ORDINAL_POSITION > 0 " +
            "WHERE r.ROUTINE_SCHEMA = DATABASE() AND r.ROUTINE_TYPE = 'PROCEDURE' AND LOWER(r.ROUTINE_NAME) = LOWER(@name) ORDER BY p.ORDINAL_POSITION"))
        {
            lookup.Parameters.AddWithValue("@name", bareProc);
            using var reader = lookup.ExecuteReader();
            while (reader.Read())
            {
                realName = reader.GetString(0);
                comment = reader.GetString(3);
                if (!reader.IsDBNull(1)) declared.Add((reader.GetString(1), reader.GetString(2)));
            }
        }
        if (realName == null) throw new StandInException(2812, $"Could not find stored procedure '{proc}'.");

        // A procedure whose comment reads "tsql: a, b*" takes T-SQL text in parameters a and b: it
        // gets the same rewrite as a statement (b* after one level of quote un-doubling, for text
        // that the procedure would have put inside a string literal).
        var fragments = comment.StartsWith("tsql:", StringComparison.OrdinalIgnoreCase)
            ? comment[5..].Split(',').Select(f => f.Trim()).Where(f => f != "").ToList() : new List<string>();
        object Fragment(string name, object value)
        {
            string spec = fragments.FirstOrDefault(f => f.TrimEnd('*').Equals(name, StringComparison.OrdinalIgnoreCase));
            if (spec == null || value is not string text) return value;
            if (spec.EndsWith('*')) text = text.Replace("''", "'");
            return TSql.ToMariaDb(text, inProcedure: true);
        }

        var args = new List<string>();
        var outputs = new List<(RpcParameter p, string variable)>();
        using var cmd = Command("");
        var prelude = new StringBuilder();
        for (int i = 0; i < declared.Count; i++)
        {
            RpcParameter given = parameters.FirstOrDefault(p => p.Bare.Equals(declared[i].name, StringComparison.OrdinalIgnoreCase));
            object value = given == null || given.IsDefault ? null : Fragment(declared[i].name, given.Value);
            if (declared[i].mode == "IN")
            {
                args.Add("@p" + i);
                cmd.Parameters.AddWithValue("@p" + i, value ?? DBNull.Value);
            }
            else
            {
                string variable = "@standin_" + i;
                prelude.Append($"SET {variable} = @p{i}; ");
                cmd.Parameters.AddWithValue("@p" + i, value ?? DBNull.Value);
                args.Add(variable);
                if (given != null && given.IsOutput) outputs.Add((given, variable));
            }
        }
        foreach (RpcParameter p in parameters.Where(p => !declared.Any(d => d.name.Equals(p.Bare, StringComparison.OrdinalIgnoreCase))))
            throw new StandInException(8145, $"{p.Name} is not a parameter for procedure {proc}.");

        cmd.CommandText = prelude + $"CALL `{realName}`({string.Join(", ", args)})";
        Results(cmd, w, TOKEN_DONEINPROC);
        // The return status is always 0, whatever the MariaDB procedure does, while SQL Server
        // reports the value given by the procedure's RETURN.
        ReturnStatus(w, 0);
        if (outputs.Count > 0)
        {
            using var read = Command("SELECT " + string.Join(", ", outputs.Select(o => o.variable)));
            using var reader = read.ExecuteReader();
            reader.Read();
            for (int i = 0; i < outputs.Count; i++)
            {
                RpcParameter p = outputs[i].p;
                w.Write(TOKEN_RETURNVALUE);
                w.Write((ushort)parameters.IndexOf(p));
                BVarChar(w, p.Name);
                w.Write((byte)0x01);
                w.Write(0); w.Write((ushort)0x0001);
                p.Type.Write(w);
                p.Type.WriteValue(w, reader.GetValue(i));
            }
        }
        Done(w, TOKEN_DONEPROC, 0, 0);
    }

    void TransactionRequest(byte[] payload, BinaryWriter w)
    {
        var r = new BinaryReader(new MemoryStream(payload));
        SkipAllHeaders(r);
        ushort request = r.ReadUInt16();
        byte[] descriptor = BitConverter.GetBytes(transactionId);
        switch (request)
        {
            case 5: // begin
                transaction = db.BeginTransaction();
                descriptor = BitConverter.GetBytes(++transactionId);
                EnvChangeBytes(w, 8, descriptor, Array.Empty<byte>());
                break;
            case 7: // commit
                transaction?.Commit(); transaction = null;
                EnvChangeBytes(w, 9, Array.Empty<byte>(), descriptor);
                break;
            case 8: // rollback
                transaction?.Rollback(); transaction = null;
                EnvChangeBytes(w, 10, Array.Empty<byte>(), descriptor);
                break;
            default:
                throw new NotSupportedException("transaction request " + request);
        }
        Done(w, TOKEN_DONE, 0, 0);
    }

    // sp_attach_db and CREATE DATABASE ... FOR ATTACH: the database is made from the schema that
    // ships with the program (<schemas>/<name>.sql) when MariaDB does not have it yet.
    void Attach(string name)
    {
        using (var exists = Command("SELECT COUNT(*) FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = @name"))
        {
            exists.Parameters.AddWithValue("@name", name);
            if (Convert.ToInt64(exists.ExecuteScalar()) > 0) return;
        }
        string file = Directory.GetFiles(schemas, "*.sql").FirstOrDefault(f => Path.GetFileNameWithoutExtension(f).Equals(name, StringComparison.OrdinalIgnoreCase))
            ?? throw new StandInException(1813, $"Could not open new database '{name}'. CREATE DATABASE is aborted.");
        string current = db.Database;
        using (var create = Command($"CREATE DATABASE `{name.Replace("`", "``")}`")) create.ExecuteNonQuery();
        db.ChangeDatabase(name);
        // The script may change the session's sql_mode for its procedures; this session's own stays.
        using (var save = Command("SET @standin_mode = @@SESSION.sql_mode")) save.ExecuteNonQuery();
        foreach (string statement in ScriptStatements(File.ReadAllText(file)))
            using (var run = Command(statement)) run.ExecuteNonQuery();
        using (var restore = Command("SET SESSION sql_mode = @standin_mode")) restore.ExecuteNonQuery();
        if (!string.IsNullOrEmpty(current)) db.ChangeDatabase(current);
    }

    // The statements of a script written for the mariadb client: ";" ends a statement, and
    // "DELIMITER x" lines change that.
    static IEnumerable<string> ScriptStatements(string script)
    {
        string delimiter = ";";
        var statement = new StringBuilder();
        foreach (string line in script.Split('\n'))
        {
            string trimmed = line.Trim();
            if (trimmed.StartsWith("DELIMITER ", StringComparison.OrdinalIgnoreCase)) { delimiter = trimmed[10..].Trim(); continue; }
            if (statement.Length == 0 && (trimmed == "" || trimmed.StartsWith("--"))) continue;
            if (trimmed.EndsWith(delimiter))
            {
                statement.Append(line.TrimEnd()[..^delimiter.Length]);
                yield return statement.ToString();
                statement.Clear();
            }
            else statement.Append(line).Append('\n');
        }
        if (statement.ToString().Trim() != "") yield return statement.ToString();
    }

    MySqlCommand Command(string sql) => new MySqlCommand(sql, db, transaction);

    // ---- results ----

    // Every result set (also an empty one) goes out as COLMETADATA and ROWs, each closed by a DONE
    // of the given kind; returns the rows affected.
    int Results(MySqlCommand cmd, BinaryWriter w, byte doneToken)
    {
        using MySqlDataReader reader = cmd.ExecuteReader();
        do
        {
            if (reader.FieldCount == 0) continue;
            var rows = new List<object[]>();
            while (reader.Read())
            {
                var row = new object[reader.FieldCount];
                reader.GetValues(row);
                rows.Add(row);
            }
            var columns = new TypeInfo[reader.FieldCount];
            for (int c = 0; c < columns.Length; c++) columns[c] = ColumnType(reader, c, rows);
            w.Write(TOKEN_COLMETADATA);
            w.Write((ushort)columns.Length);
            for (int c = 0; c < columns.Length; c++)
            {
                w.Write(0); w.Write((ushort)0x0001);
                columns[c].Write(w);
                BVarChar(w, reader.GetName(c));
            }
            foreach (object[] row in rows)
            {
                w.Write(TOKEN_ROW);
                for (int c = 0; c < columns.Length; c++) columns[c].WriteValue(w, row[c]);
            }
            Done(w, doneToken, DONE_MORE | DONE_COUNT, rows.Count);
        } while (reader.NextResult());
        int affected = reader.RecordsAffected;
        reader.Close();
        if (affected >= 0) Done(w, doneToken, DONE_MORE | DONE_COUNT, affected, 0xC5);
        return affected;
    }

    // The TDS type of a result column, from MariaDB's type; integers that all fit in an int (such
    // as COUNT(*), which MariaDB gives as BIGINT) go out as int.
    static TypeInfo ColumnType(MySqlDataReader reader, int c, List<object[]> rows)
    {
        Type t = reader.GetFieldType(c);
        bool FitsInt() => rows.All(r => r[c] is DBNull || (Convert.ToDecimal(r[c]) >= int.MinValue && Convert.ToDecimal(r[c]) <= int.MaxValue));
        if (t == typeof(bool)) return TypeInfo.Of(TypeInfo.BITN, 1);
        if (t == typeof(sbyte) || t == typeof(byte) || t == typeof(short) || t == typeof(ushort) || t == typeof(int))
            return TypeInfo.Of(TypeInfo.INTN, t == typeof(short) ? 2 : 4);
        if (t == typeof(uint) || t == typeof(long) || t == typeof(ulong))
            return TypeInfo.Of(TypeInfo.INTN, FitsInt() ? 4 : 8);
        if (t == typeof(float)) return TypeInfo.Of(TypeInfo.FLTN, 4);
        if (t == typeof(double)) return TypeInfo.Of(TypeInfo.FLTN, 8);
        if (t == typeof(decimal))
        {
            var schema = reader.GetColumnSchema()[c];
            return new TypeInfo { Type = TypeInfo.DECIMALN, MaxLength = 17, Precision = 38, Scale = (byte)Math.Min(schema.NumericScale ?? 4, 38) };
        }
        if (t == typeof(DateTime) || t == typeof(DateOnly)) return TypeInfo.Of(TypeInfo.DATETIMN, 8);
        if (t == typeof(Guid)) return TypeInfo.Of(TypeInfo.GUID, 16);
        if (t == typeof(byte[]))
            return TypeInfo.Of(TypeInfo.BIGVARBINARY, rows.Any(r => r[c] is byte[] b && b.Length > 8000) ? 0xFFFF : 8000);
        return new TypeInfo
        {
            Type = TypeInfo.NVARCHAR,
            MaxLength = rows.Any(r => !(r[c] is DBNull) && Convert.ToString(r[c]).Length > 4000) ? 0xFFFF : 8000,
        };
    }

    // ---- tokens ----

    static void BVarChar(BinaryWriter w, string s)
    {
        w.Write((byte)s.Length);
        w.Write(Encoding.Unicode.GetBytes(s));
    }

    // curCmd: 0xC1 for a SELECT's rows, 0xC5 for rows a statement changed (counted by the client).
    static void Done(BinaryWriter w, byte token, ushort status, long rows, ushort curCmd = 0xC1)
    {
        w.Write(token); w.Write(status); w.Write(curCmd); w.Write(rows);
    }

    static void ReturnStatus(BinaryWriter w, int status)
    {
        w.Write(TOKEN_RETURNSTATUS); w.Write(status);
    }

    static void EnvChange(BinaryWriter w, byte type, string now, string before)
    {
        byte[] a = Encoding.Unicode.GetBytes(now), b = Encoding.Unicode.GetBytes(before);
        w.Write(TOKEN_ENVCHANGE);
        w.Write((ushort)(1 + 1 + a.Length + 1 + b.Length));
        w.Write(type);
        w.Write((byte)now.Length); w.Write(a);
        w.Write((byte)before.Length); w.Write(b);
    }

    static void EnvChangeBytes(BinaryWriter w, byte type, byte[] now, byte[] before)
    {
        w.Write(TOKEN_ENVCHANGE);
        w.Write((ushort)(1 + 1 + now.Length + 1 + before.Length));
        w.Write(type);
        w.Write((byte)now.Length); w.Write(now);
        w.Write((byte)before.Length); w.Write(before);
    }

    // An error as SQL Server reports it, so that the client throws SqlException with the message.
    static void Error(BinaryWriter w, Exception e)
    {
        // MariaDB errors carry 50000 plus their number modulo 10000, so 1062 becomes 51062, not
        // the number SQL Server would report for the same failure.
        int number = e is StandInException s ? s.Number : e is MySqlException m ? 50000 + m.Number % 10000 : 50000;
        byte[] message = Encoding.Unicode.GetBytes(e.Message), server = Encoding.Unicode.GetBytes("standin");
        w.Write(TOKEN_ERROR);
        w.Write((ushort)(4 + 1 + 1 + 2 + message.Length + 1 + server.Length + 1 + 4));
        w.Write(number); w.Write((byte)1); w.Write((byte)16);
        w.Write((ushort)e.Message.Length); w.Write(message);
        w.Write((byte)"standin".Length); w.Write(server);
        w.Write((byte)0);
        w.Write(1);
    }
}

sealed class StandInException : Exception
{
    public readonly int Number;
    public StandInException(int number, string message) : base(message) { Number = number; }
}
