// SQL Server stand-in (replaces Microsoft SQL Server, which can't be had here).
// A small TDS 7.4 server on 127.0.0.1:1433 for Mono's managed System.Data.SqlClient, over MariaDB:
//   PRELOGIN is answered with ENCRYPT_NOT_SUP, so LOGIN7 comes in clear; its user, password and database open a
//   MariaDB session (MySqlConnector) for the TDS session. LOGINACK sends the Korean_Wansung collation, so the
//   client's VarChar values arrive in code page 949.
//   RPC (0x03): a stored procedure runs as CALL proc(...) with the client's parameters matched by name (without '@')
//   to the procedure's parameters in their declared order (information_schema.PARAMETERS); a missing one is NULL.
//   Every result set, OUT/INOUT values (RETURNVALUE), return status 0, row counts and errors (ERROR token with the
//   MariaDB message and number) go back. sp_executesql runs its text with the named parameters.
//   SQL batch (0x01): the text runs as it is, except the two SqlBulkCopy steps ("select @@trancount; SET FMTONLY ON
//   select * from T ..." answered from information_schema.COLUMNS, and "insert bulk T (...)"), whose rows then come
//   as a bulk load (0x07) and are inserted with parameters.
// Usage: dotnet SqlServer.dll [port [mariadb-host [mariadb-port]]]   (defaults 1433 127.0.0.1 3306)
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Numerics;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using MySqlConnector;

namespace Milaria.Stubs.SqlServer
{
    public static class Program
    {
        internal static string DbHost = "127.0.0.1";
        internal static int DbPort = 3306;

        public static void Main(string[] args)
        {
            Encoding.RegisterProvider(CodePagesEncodingProvider.Instance);
            int port = args.Length > 0 ? int.Parse(args[0]) : 1433;
            if (args.Length > 1) DbHost = args[1];
            if (args.Length > 2) DbPort = int.Parse(args[2]);
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("TDS stand-in on 127.0.0.1:" + port + " over MariaDB " + DbHost + ":" + DbPort);
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                Task.Run(() => new Session(client).Run());
            }
        }
    }

    /// <summary>A column or parameter type as TDS describes it.</summary>
    internal sealed class TdsType
    {
        public byte Type;        // TDS type byte
        public int MaxLen;       // length from TYPE_INFO (0xFFFF = MAX for the USHORT kinds)
        public byte Precision, Scale;
        public byte[] Collation;
        public bool Plp => MaxLen == 0xFFFF && (Type == 0xE7 || Type == 0xA7 || Type == 0xA5 || Type == 0xEF || Type == 0xAF || Type == 0xAD);
    }

    internal sealed class Column
    {
        public string Name;
        public TdsType T;
        public ushort Flags;
    }

    internal sealed class Session
    {
        // Korean_Wansung_CI_AS: LCID 0x412, ignore case/width/kana, sort id 0 (code page 949).
        static readonly byte[] Collation = { 0x12, 0x04, 0xD0, 0x00, 0x00 };
        readonly TcpClient _client;
        readonly NetworkStream _net;
        int _packetSize = 4096;
        MySqlConnection _db;
        string _bulkTable;

        public Session(TcpClient client) { _client = client; _net = client.GetStream(); }

        public void Run()
        {
            try
            {
                while (true)
                {
                    byte type;
                    byte[] msg = ReadMessage(out type);
                    if (msg == null) break;
                    var w = new Tds();
                    try
                    {
                        switch (type)
                        {
                            case 0x12: SendPreLogin(); continue;
                            case 0x10: Login(msg, w); break;
                            case 0x01: Batch(msg, w); break;
                            case 0x03: Rpc(msg, w); break;
                            case 0x07: BulkLoad(msg, w); break;
                            // Attention is answered at once with a DONE carrying the attention
                            // flag. Each session reads one message at a time, so nothing is
                            // cancelled here, whereas SQL Server stops the running request first.
                            case 0x06: w.Done(0xFD, 0x20, 0, 0); break;
                            // A transaction manager request gets a bare DONE and is otherwise
                            // ignored. No transaction is begun, committed or rolled back and no
                            // transaction descriptor is returned, unlike SQL Server.
                            case 0x0E: w.Done(0xFD, 0, 0, 0); break;
                            default: throw new NotSupportedException("TDS message type 0x" + type.ToString("X2") + " is not supported");
                        }
                    }
                    catch (Exception e)
                    {
                        w = new Tds();
                        w.Error(e);
                        w.Done(0xFD, 0x02, 0, 0);
                    }
                    Send(0x04, w.ToArray());
                }
            }
            catch (IOException) { }
            catch (Exception e) { Console.WriteLine(e); }
            finally
            {
                _db?.Dispose();
                _client.Dispose();
            }
        }

        #region packets
        byte[] ReadMessage(out byte type)
        {
            var ms = new MemoryStream();
            type = 0;
            var head = new byte[8];
            while (true)
            {
                if (!ReadFull(head, 8)) return null;
                type = head[0];
                int len = (head[2] << 8) | head[3];
                var body = new byte[len - 8];
                if (!ReadFull(body, body.Length)) return null;
                ms.Write(body, 0, body.Length);
                if ((head[1] & 0x01) != 0) return ms.ToArray();
            }
        }

        bool ReadFull(byte[] buf, int n)
        {
            int got = 0;
            while (got < n)
            {
                int r = _net.Read(buf, got, n - got);
                if (r <= 0) return false;
                got += r;
            }
            return true;
        }

        void Send(byte type, byte[] data)
        {
            int chunk = _packetSize - 8, off = 0;
            byte id = 1;
            do
            {
                int n = Math.Min(chunk, data.Length - off);
                bool last = off + n >= data.Length;
                var p = new byte[n + 8];
                p[0] = type; p[1] = (byte)(last ? 1 : 0);
                p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
                // Every packet from every session carries the same fixed SPID, whereas SQL Server
                // puts each session's own process id here.
                p[4] = 0; p[5] = 0x33; p[6] = id++; p[7] = 0;
                Buffer.BlockCopy(data, off, p, 8, n);
                _net.Write(p, 0, p.Length);
                off += n;
            } while (off < data.Length);
        }
        #endregion

        #region login
        void SendPreLogin()
        {
            // VERSION, ENCRYPTION = NOT_SUP, INSTOPT, THREADID, MARS off
            var opts = new List<(byte, byte[])>
            {
                (0x00, new byte[] { 11, 0, 0x0B, 0xB8, 0, 0 }),
                (0x01, new byte[] { 0x02 }),
                (0x02, new byte[] { 0 }),
                (0x03, new byte[0]),
                (0x04, new byte[] { 0 }),
            };
            var ms = new MemoryStream();
            int off = opts.Count * 5 + 1;
            foreach (var (t, d) in opts)
            {
                ms.WriteByte(t); ms.WriteByte((byte)(off >> 8)); ms.WriteByte((byte)off);
                ms.WriteByte((byte)(d.Length >> 8)); ms.WriteByte((byte)d.Length);
                off += d.Length;
            }
            ms.WriteByte(0xFF);
            foreach (var (_, d) in opts) ms.Write(d, 0, d.Length);
            Send(0x04, ms.ToArray());
        }

        void Login(byte[] m, Tds w)
        {
            int size = BitConverter.ToInt32(m, 8);
            string Field(int at) => Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, at), BitConverter.ToUInt16(m, at + 2) * 2);
            string user = Field(40), db = Field(68);
            int pOff = BitConverter.ToUInt16(m, 44), pLen = BitConverter.ToUInt16(m, 46) * 2;
            var pw = new byte[pLen];
            for (int i = 0; i < pLen; i++)
            {
                int b = m[pOff + i] ^ 0xA5;                  // TDS password encoding: XOR 0xA5, then swap nibbles
                pw[i] = (byte)(((b & 0x0F) << 4) | (b >> 4));
            }
            var cs = new MySqlConnectionStringBuilder
            {
                Server = Program.DbHost, Port = (uint)Program.DbPort, UserID = user, Password = Encoding.Unicode.GetString(pw),
                Database = db, CharacterSet = "utf8mb4", AllowUserVariables = true, ConvertZeroDateTime = true,
                SslMode = MySqlSslMode.None, AllowPublicKeyRetrieval = true, DefaultCommandTimeout = 0,
            };
            try
            {
                _db = new MySqlConnection(cs.ConnectionString);
                _db.Open();
            }
            catch (MySqlException e)
            {
                throw new TdsException(18456, "Login failed for user '" + user + "'. " + e.Message);
            }
            if (size >= 512 && size <= 32767) _packetSize = size;
            // The old database is always reported as master, whatever the client's login asked for
            // before.
            w.EnvChange(1, db, "master");
            w.EnvChangeCollation(Collation);
            w.EnvChange(4, _packetSize.ToString(), "4096");
            // LOGINACK: interface SQL, TDS 7.4, program name and version 11.0.3000
            var la = new Tds();
            // Every login is acknowledged with the same fixed program version, independent of the
            // MariaDB server behind it.
            la.B(1); la.Bytes(new byte[] { 0x74, 0x00, 0x00, 0x04 }); la.BVarChar("Microsoft SQL Server"); la.Bytes(new byte[] { 11, 0, 0x0B, 0xB8 });
            w.B(0xAD); w.U16(la.Length); w.Bytes(la.ToArray());
            w.Done(0xFD, 0, 0, 0);
        }
        #endregion

        #region SQL batch and bulk load
        static readonly Regex BulkInfo = new Regex(@"^\s*select @@trancount; SET FMTONLY ON select \* from (.+?) SET FMTONLY OFF", RegexOptions.IgnoreCase | RegexOptions.Singleline);
        static readonly Regex InsertBulk = new Regex(@"^\s*insert bulk (.+?) \(", RegexOptions.IgnoreCase | RegexOptions.Singleline);

        void Batch(byte[] m, Tds w)
        {
            int at = BitConverter.ToInt32(m, 0);            // skip ALL_HEADERS
            string sql = Encoding.Unicode.GetString(m, at, m.Length - at);
            Match mm;
            if ((mm = BulkInfo.Match(sql)).Success) { BulkTableInfo(Unquote(mm.Groups[1].Value), w); return; }
            if ((mm = InsertBulk.Match(sql)).Success) { _bulkTable = Unquote(mm.Groups[1].Value); w.Done(0xFD, 0, 0, 0); return; }
            // Any batch that begins with IF @@TRANCOUNT is replaced whole by ROLLBACK, so the rest
            // of its text never runs. SQL Server would evaluate the condition and run the batch as
            // written.
            if (sql.TrimStart().StartsWith("IF @@TRANCOUNT", StringComparison.OrdinalIgnoreCase)) sql = "ROLLBACK";
            using (var cmd = new MySqlCommand(sql, _db))
                RunCommand(cmd, w, 0xFD, 0xFD);
        }

        static string Unquote(string name)
        {
            string last = name.Split('.').Last();
            return last.Trim().Trim('[', ']', '"', '`');
        }

        List<Column> TableColumns(string table)
        {
            var cols = new List<Column>();
            using (var cmd = new MySqlCommand("SELECT COLUMN_NAME, DATA_TYPE, IS_NULLABLE, CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION, NUMERIC_SCALE, EXTRA " +
                "FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @t ORDER BY ORDINAL_POSITION", _db))
            {
                cmd.Parameters.AddWithValue("@t", table);
                using (var r = cmd.ExecuteReader())
                    while (r.Read())
                    {
                        string dt = r.GetString(1).ToLowerInvariant();
                        long chars = r.IsDBNull(3) ? 0 : Convert.ToInt64(r.GetValue(3));
                        var t = dt switch
                        {
                            "tinyint" or "smallint" or "mediumint" or "int" => Tds.IntN(4),
                            "bigint" => Tds.IntN(8),
                            "bit" => new TdsType { Type = 0x68, MaxLen = 1 },
                            "decimal" => Tds.DecimalN((byte)Convert.ToInt32(r.GetValue(4)), (byte)Convert.ToInt32(r.GetValue(5))),
                            "float" or "double" => new TdsType { Type = 0x6D, MaxLen = 8 },
                            "datetime" or "timestamp" or "date" => new TdsType { Type = 0x6F, MaxLen = 8 },
                            "binary" or "varbinary" or "tinyblob" or "blob" or "mediumblob" or "longblob" => Tds.VarBinary(chars),
                            _ => Tds.NVarChar(chars),
                        };
                        ushort flags = (ushort)((r.GetString(2) == "YES" ? 0x01 : 0) | 0x04 | (r.GetString(6).Contains("auto_increment") ? 0x10 : 0));
                        cols.Add(new Column { Name = r.GetString(0), T = t, Flags = flags });
                    }
            }
            if (cols.Count == 0) throw new TdsException(208, "Invalid object name '" + table + "'.");
            return cols;
        }

        // Answers SqlBulkCopy's first batch: @@trancount, the table's columns (no rows), and one collation row per column.
        void BulkTableInfo(string table, Tds w)
        {
            var cols = TableColumns(table);
            w.ColMetadata(new List<Column> { new Column { Name = "", T = Tds.IntN(4), Flags = 1 } });
            // @@trancount is always answered as 0, even when an earlier command on this session
            // opened a transaction.
            w.B(0xD1); w.Value(Tds.IntN(4), 0);
            w.Done(0xFD, 0x11, 0xC1, 1);
            w.ColMetadata(cols);
            w.Done(0xFD, 0x11, 0xC1, 0);
            var info = new List<Column>
            {
                new Column { Name = "colid", T = Tds.IntN(4), Flags = 1 }, new Column { Name = "name", T = Tds.NVarChar(128), Flags = 1 },
                new Column { Name = "tds_collation", T = Tds.VarBinary(5), Flags = 1 }, new Column { Name = "collation_name", T = Tds.NVarChar(128), Flags = 1 },
            };
            w.ColMetadata(info);
            for (int i = 0; i < cols.Count; i++)
            {
                // tds_collation and collation_name go out as NULL for every column, where SQL
                // Server gives the collation of character columns.
                w.B(0xD1); w.Value(info[0].T, i + 1); w.Value(info[1].T, cols[i].Name); w.Value(info[2].T, DBNull.Value); w.Value(info[3].T, DBNull.Value);
            }
            w.Done(0xFD, 0x10, 0xC1, cols.Count);
        }

        void BulkLoad(byte[] m, Tds w)
        {
            var r = new Reader(m);
            if (r.B() != 0x81) throw new TdsException(4804, "Bulk load data without column metadata");
            int n = r.U16();
            var cols = new List<Column>();
            for (int i = 0; i < n; i++)
            {
                r.U32(); r.U16();
                var t = r.TypeInfo();
                cols.Add(new Column { Name = r.BVarChar(), T = t });
            }
            string table = _bulkTable ?? throw new TdsException(4804, "Bulk load without insert bulk");
            _bulkTable = null;
            string sql = "INSERT INTO `" + table + "` (" + string.Join(", ", cols.Select(c => "`" + c.Name + "`")) + ") VALUES (" +
                         string.Join(", ", cols.Select((c, i) => "@p" + i)) + ")";
            int rows = 0;
            using (var tx = _db.BeginTransaction())
            {
                while (r.More && r.Peek() == 0xD1)
                {
                    r.B();
                    using (var cmd = new MySqlCommand(sql, _db, tx))
                    {
                        for (int i = 0; i < cols.Count; i++) cmd.Parameters.AddWithValue("@p" + i, r.Value(cols[i].T));
                        rows += cmd.ExecuteNonQuery();
                    }
                }
                tx.Commit();
            }
            w.Done(0xFD, 0x10, 0xC3, rows);
        }
        #endregion

        #region RPC
        sealed class RpcParam { public string Name; public bool Out; public TdsType T; public object Value; public int Ordinal; }

        void Rpc(byte[] m, Tds w)
        {
            var r = new Reader(m);
            r.Skip(BitConverter.ToInt32(m, 0));              // ALL_HEADERS
            int nameLen = r.U16();
            // Procedure id 10 (sp_executesql) is the only numbered system procedure accepted. Any
            // other id, such as the prepare or cursor procedures SQL Server serves, fails with
            // error 2812.
            string proc = nameLen == 0xFFFF ? (r.U16() == 10 ? "sp_executesql" : throw new TdsException(2812, "Unsupported procedure id")) : r.Chars(nameLen);
            // The option flags, such as recompile or no metadata, are read past and have no
            // effect.
            r.U16();                                         // option flags
            var ps = new List<RpcParam>();
            while (r.More && r.Peek() != 0x80 && r.Peek() != 0xFF)
            {
                var p = new RpcParam { Ordinal = ps.Count, Name = r.BVarChar() };
                p.Out = (r.B() & 0x01) != 0;
                p.T = r.TypeInfo();
                p.Value = r.Value(p.T);
                ps.Add(p);
            }
            proc = Unquote(proc);
            if (proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            {
                using (var cmd = new MySqlCommand(Convert.ToString(ps[0].Value), _db))
                {
                    // The second parameter, sp_executesql's declaration string, is skipped, so the
                    // types it declares are never applied. Each remaining value is bound under its
                    // own name as it was read from the packet.
                    foreach (var p in ps.Skip(2)) cmd.Parameters.AddWithValue(p.Name, p.Value);
                    RunCommand(cmd, w, 0xFF, 0xFE);
                }
                return;
            }
            CallProcedure(proc, ps, w);
        }

        void CallProcedure(string proc, List<RpcParam> ps, Tds w)
        {
            var decl = new List<(string Name, string Mode)>();
            using (var q = new MySqlCommand("SELECT PARAMETER_NAME, PARAMETER_MODE FROM information_schema.PARAMETERS " +
                "WHERE SPECIFIC_SCHEMA = DATABASE() AND SPECIFIC_NAME = @p AND ROUTINE_TYPE = 'PROCEDURE' AND ORDINAL_POSITION > 0 ORDER BY ORDINAL_POSITION", _db))
            {
                q.Parameters.AddWithValue("@p", proc);
                using (var r = q.ExecuteReader())
                    while (r.Read()) decl.Add((r.GetString(0), r.GetString(1)));
            }
            string Bare(string n) => n.TrimStart('@');
            foreach (var p in ps)
                if (!decl.Any(d => d.Name.Equals(Bare(p.Name), StringComparison.OrdinalIgnoreCase)))
                    throw new TdsException(8144, "Procedure or function " + proc + " has too many arguments specified.");

            var call = new MySqlCommand { Connection = _db };
            var args = new List<string>();
            var outs = new List<(RpcParam P, string Var)>();
            for (int i = 0; i < decl.Count; i++)
            {
                var p = ps.FirstOrDefault(x => Bare(x.Name).Equals(decl[i].Name, StringComparison.OrdinalIgnoreCase));
                if (decl[i].Mode == "IN")
                {
                    args.Add("@p" + i);
                    // A declared IN parameter the client did not send is bound as NULL. SQL Server
                    // instead raises error 201 unless the procedure gives that parameter a
                    // default.
                    call.Parameters.AddWithValue("@p" + i, p == null ? DBNull.Value : p.Value);
                    continue;
                }
                string v = "@__out" + i;                     // OUT/INOUT go through a session variable
                using (var set = new MySqlCommand("SET " + v + " = @v", _db))
                {
                    set.Parameters.AddWithValue("@v", decl[i].Mode == "INOUT" && p != null ? p.Value : DBNull.Value);
                    set.ExecuteNonQuery();
                }
                args.Add(v);
                if (p != null && p.Out) outs.Add((p, v));
            }
            call.CommandText = "CALL `" + proc + "`(" + string.Join(", ", args) + ")";
            using (call)
                if (!RunCommand(call, w, 0xFF, 0xFF)) return;
            if (outs.Count > 0)
                using (var get = new MySqlCommand("SELECT " + string.Join(", ", outs.Select(o => o.Var)), _db))
                using (var r = get.ExecuteReader())
                {
                    r.Read();
                    for (int i = 0; i < outs.Count; i++)
                    {
                        object v = r.GetValue(i);
                        var t = Tds.ForValue(v, outs[i].P.T);
                        w.B(0xAC); w.U16(outs[i].P.Ordinal); w.BVarChar(outs[i].P.Name); w.B(0x01); w.U32(0); w.U16(0);
                        w.TypeInfo(t); w.Value(t, v);
                    }
                }
            w.B(0x79); w.I32(0);
            w.Done(0xFE, 0, 0xE0, 0);
        }

        /// <summary>Runs a command and writes every result set and the row count. doneTok is the token after each
        /// statement (0xFD batch, 0xFF in a procedure), lastTok the closing one (0xFF = none, the caller closes).
        /// Returns false when an error was written.</summary>
        bool RunCommand(MySqlCommand cmd, Tds w, byte doneTok, byte lastTok)
        {
            int affected = -1;
            try
            {
                using (var r = cmd.ExecuteReader())
                {
                    do
                    {
                        if (r.FieldCount == 0) continue;
                        var schema = r.GetColumnSchema();
                        var cols = schema.Select(c => new Column { Name = c.ColumnName ?? "", T = Tds.ForColumn(c), Flags = 1 }).ToList();
                        w.ColMetadata(cols);
                        int n = 0;
                        while (r.Read())
                        {
                            w.B(0xD1);
                            for (int i = 0; i < cols.Count; i++) w.Value(cols[i].T, r.GetValue(i));
                            n++;
                        }
                        // The current-command code in these DONE tokens is fixed: one value for
                        // every result set and another for every affected-row count at the end of
                        // the method. SQL Server reports the kind of statement that produced the
                        // count.
                        w.Done(doneTok == 0xFF ? (byte)0xFF : doneTok, 0x11, 0xC1, n);
                    } while (r.NextResult());
                    affected = r.RecordsAffected;
                }
            }
            catch (MySqlException e)
            {
                w.Error(e);
                if (lastTok == 0xFF) { w.B(0x79); w.I32(0); }
                w.Done(lastTok == 0xFF ? (byte)0xFE : lastTok, 0x02, 0, 0);
                return false;
            }
            if (affected >= 0) w.Done(doneTok == 0xFF ? (byte)0xFF : doneTok, 0x11, 0xC3, affected);
            if (lastTok != 0xFF)
            {
                if (lastTok == 0xFE) { w.B(0x79); w.I32(0); }
                w.Done(lastTok, 0, 0, 0);
            }
            return true;
        }
        #endregion
    }

    internal sealed class TdsException : Exception
    {
        public readonly int Number;
        public TdsException(int number, string message) : base(message) { Number = number; }
    }

    /// <summary>Writes TDS tokens.</summary>
    internal sealed class Tds
    {
        static readonly byte[] Coll = { 0x12, 0x04, 0xD0, 0x00, 0x00 };
        static readonly DateTime Base = new DateTime(1900, 1, 1);
        readonly MemoryStream _ms = new MemoryStream();

        public int Length => (int)_ms.Length;
        public byte[] ToArray() => _ms.ToArray();
        public void B(int b) => _ms.WriteByte((byte)b);
        public void Bytes(byte[] b) => _ms.Write(b, 0, b.Length);
        public void U16(int v) => Bytes(BitConverter.GetBytes((ushort)v));
        public void I32(int v) => Bytes(BitConverter.GetBytes(v));
        public void U32(uint v) => Bytes(BitConverter.GetBytes(v));
        public void BVarChar(string s) { B(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public void UsVarChar(string s) { U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

        public static TdsType IntN(int len) => new TdsType { Type = 0x26, MaxLen = len };
        public static TdsType DecimalN(byte prec, byte scale) => new TdsType { Type = 0x6A, MaxLen = 17, Precision = prec == 0 ? (byte)38 : prec, Scale = scale };
        public static TdsType NVarChar(long chars) => new TdsType { Type = 0xE7, MaxLen = chars > 0 && chars <= 4000 ? (int)chars * 2 : 0xFFFF, Collation = Coll };
        public static TdsType VarBinary(long bytes) => new TdsType { Type = 0xA5, MaxLen = bytes > 0 && bytes <= 8000 ? (int)bytes : 0xFFFF };

        /// <summary>The TDS type a MariaDB result column is sent as.</summary>
        public static TdsType ForColumn(System.Data.Common.DbColumn c)
        {
            Type t = c.DataType ?? typeof(string);
            long size = c.ColumnSize ?? 0;
            if (t == typeof(bool)) return new TdsType { Type = 0x68, MaxLen = 1 };
            if (t == typeof(sbyte) || t == typeof(byte) || t == typeof(short) || t == typeof(ushort) || t == typeof(int)) return IntN(4);
            if (t == typeof(uint) || t == typeof(long) || t == typeof(ulong)) return IntN(8);
            if (t == typeof(decimal)) return DecimalN(38, (byte)Math.Min(c.NumericScale ?? 0, 30));
            if (t == typeof(double) || t == typeof(float)) return new TdsType { Type = 0x6D, MaxLen = 8 };
            if (t == typeof(DateTime)) return new TdsType { Type = 0x6F, MaxLen = 8 };
            if (t == typeof(byte[])) return VarBinary(size);
            return NVarChar(size);
        }

        /// <summary>The TDS type an output value is sent back as (the parameter's own type for strings and numbers).</summary>
        public static TdsType ForValue(object v, TdsType declared)
        {
            switch (v)
            {
                case bool: return new TdsType { Type = 0x68, MaxLen = 1 };
                case sbyte or byte or short or ushort or int: return IntN(4);
                case uint or long or ulong: return IntN(8);
                case decimal d: return DecimalN(38, (byte)((decimal.GetBits(d)[3] >> 16) & 0xFF));
                case double or float: return new TdsType { Type = 0x6D, MaxLen = 8 };
                case DateTime: return new TdsType { Type = 0x6F, MaxLen = 8 };
                case byte[]: return VarBinary(0);
                default: return NVarChar(0);
            }
        }

        public void TypeInfo(TdsType t)
        {
            B(t.Type);
            switch (t.Type)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6F: B(t.MaxLen); break;
                case 0x6A: B(17); B(t.Precision); B(t.Scale); break;
                case 0xE7: U16(t.MaxLen); Bytes(t.Collation ?? Coll); break;
                case 0xA5: U16(t.MaxLen); break;
                default: throw new NotSupportedException("type 0x" + t.Type.ToString("X2"));
            }
        }

        public void ColMetadata(List<Column> cols)
        {
            B(0x81); U16(cols.Count);
            foreach (var c in cols) { U32(0); U16(c.Flags); TypeInfo(c.T); BVarChar(c.Name); }
        }

        public void Value(TdsType t, object v)
        {
            bool nul = v == null || v is DBNull;
            if (t.Type == 0x6F && !nul && ((DateTime)v < new DateTime(1753, 1, 1))) nul = true;
            if (t.Plp)
            {
                if (nul) { Bytes(BitConverter.GetBytes(ulong.MaxValue)); return; }
                byte[] data = v is byte[] bb ? bb : Encoding.Unicode.GetBytes(Text(v));
                Bytes(BitConverter.GetBytes((ulong)data.Length));
                if (data.Length > 0) { I32(data.Length); Bytes(data); }
                I32(0);
                return;
            }
            switch (t.Type)
            {
                case 0xE7:
                case 0xA5:
                    if (nul) { U16(0xFFFF); return; }
                    byte[] d = v is byte[] b2 ? b2 : Encoding.Unicode.GetBytes(Text(v));
                    U16(d.Length); Bytes(d);
                    return;
            }
            if (nul) { B(0); return; }
            switch (t.Type)
            {
                case 0x26:
                    if (t.MaxLen == 8) { B(8); Bytes(BitConverter.GetBytes(Convert.ToInt64(v))); }
                    else { B(4); I32(Convert.ToInt32(v)); }
                    break;
                case 0x68: B(1); B(Convert.ToBoolean(v) ? 1 : 0); break;
                case 0x6D: B(8); Bytes(BitConverter.GetBytes(Convert.ToDouble(v))); break;
                case 0x6F:
                    var dt = (DateTime)v;
                    B(8); I32((dt.Date - Base).Days); U32((uint)Math.Round(dt.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond));
                    break;
                case 0x6A:
                    decimal dec = Math.Round(Convert.ToDecimal(v), t.Scale);
                    var bits = decimal.GetBits(dec);
                    int sc = (bits[3] >> 16) & 0xFF;
                    var mag = new BigInteger((uint)bits[0]) | (new BigInteger((uint)bits[1]) << 32) | (new BigInteger((uint)bits[2]) << 64);
                    mag *= BigInteger.Pow(10, t.Scale - sc);
                    var raw = new byte[16];
                    var mb = mag.ToByteArray();
                    Array.Copy(mb, raw, Math.Min(16, mb.Length));
                    B(17); B(dec < 0 ? 0 : 1); Bytes(raw);
                    break;
                default: throw new NotSupportedException("type 0x" + t.Type.ToString("X2"));
            }
        }

        static string Text(object v) => v is DateTime d ? d.ToString("yyyy-MM-dd HH:mm:ss") : Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);

        public void Done(byte token, int status, int curCmd, long count)
        {
            B(token); U16(status); U16(curCmd); Bytes(BitConverter.GetBytes(count));
        }

        public void EnvChange(int type, string nv, string ov)
        {
            int len = 1 + 1 + nv.Length * 2 + 1 + ov.Length * 2;
            B(0xE3); U16(len); B(type); BVarChar(nv); BVarChar(ov);
        }

        public void EnvChangeCollation(byte[] c)
        {
            B(0xE3); U16(1 + 1 + c.Length + 1); B(7); B(c.Length); Bytes(c); B(0);
        }

        /// <summary>SQL Server's number for the MariaDB errors the client branches on: duplicate key 2627, foreign-key
        /// refusal 547. Others (a procedure's SIGNAL with its own number of 50000 or more among them) keep their number.</summary>
        static int SqlServerNumber(int mariaDb)
        {
            switch (mariaDb)
            {
                case 1062: case 1586: return 2627;
                case 1216: case 1217: case 1451: case 1452: return 547;
                default: return mariaDb;
            }
        }

        public void Error(Exception e)
        {
            int number = e is MySqlException me ? SqlServerNumber(me.Number) : e is TdsException te ? te.Number : 50000;
            string msg = e.Message;
            var t = new Tds();
            t.I32(number); t.B(1); t.B(16); t.UsVarChar(msg); t.BVarChar("MILARIA"); t.BVarChar(""); t.I32(1);
            B(0xAA); U16(t.Length); Bytes(t.ToArray());
        }
    }

    /// <summary>Reads the client's TYPE_INFO and values (RPC parameters, bulk rows).</summary>
    internal sealed class Reader
    {
        /// <summary>
        /// Non-Unicode character values are always decoded as code page 949, whatever collation the
        /// client sent with them. SQL Server decodes each value by its own collation's code page.
        /// </summary>
        static readonly Encoding Ansi = Encoding.GetEncoding(949);
        readonly byte[] _b;
        int _p;
        public Reader(byte[] b) { _b = b; }
        public bool More => _p < _b.Length;
        public byte Peek() => _b[_p];
        public void Skip(int n) => _p += n;
        public byte B() => _b[_p++];
        public int U16() { int v = BitConverter.ToUInt16(_b, _p); _p += 2; return v; }
        public uint U32() { uint v = BitConverter.ToUInt32(_b, _p); _p += 4; return v; }
        byte[] Take(int n) { var r = new byte[n]; Buffer.BlockCopy(_b, _p, r, 0, n); _p += n; return r; }
        public string Chars(int n) { string s = Encoding.Unicode.GetString(_b, _p, n * 2); _p += n * 2; return s; }
        public string BVarChar() => Chars(B());

        public TdsType TypeInfo()
        {
            var t = new TdsType { Type = B() };
            switch (t.Type)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6F: case 0x6E: t.MaxLen = B(); break;
                case 0x6A: case 0x6C: t.MaxLen = B(); t.Precision = B(); t.Scale = B(); break;
                case 0x28: break;
                case 0xA7: case 0xAF: case 0xE7: case 0xEF: t.MaxLen = U16(); t.Collation = Take(5); break;
                case 0xA5: case 0xAD: t.MaxLen = U16(); break;
                case 0x23: case 0x63: t.MaxLen = (int)U32(); t.Collation = Take(5); break;
                case 0x22: t.MaxLen = (int)U32(); break;
                case 0x30: t.MaxLen = 1; break;
                case 0x34: t.MaxLen = 2; break;
                case 0x38: t.MaxLen = 4; break;
                case 0x7F: t.MaxLen = 8; break;
                case 0x32: t.MaxLen = 1; break;
                case 0x3E: t.MaxLen = 8; break;
                case 0x3D: t.MaxLen = 8; break;
                default: throw new TdsException(8016, "Parameter type 0x" + t.Type.ToString("X2") + " is not supported by the stand-in");
            }
            return t;
        }

        byte[] Plp()
        {
            ulong total = BitConverter.ToUInt64(_b, _p); _p += 8;
            if (total == ulong.MaxValue) return null;
            var ms = new MemoryStream();
            while (true)
            {
                int n = (int)U32();
                if (n == 0) break;
                ms.Write(_b, _p, n); _p += n;
            }
            return ms.ToArray();
        }

        string Str(byte[] d, TdsType t) => d == null ? null : (t.Type == 0xE7 || t.Type == 0xEF || t.Type == 0x63) ? Encoding.Unicode.GetString(d) : Ansi.GetString(d);

        public object Value(TdsType t)
        {
            object v = Read(t);
            return v ?? DBNull.Value;
        }

        object Read(TdsType t)
        {
            switch (t.Type)
            {
                case 0xA7: case 0xAF: case 0xE7: case 0xEF:
                    if (t.Plp) return Str(Plp(), t);
                    { int n = U16(); return n == 0xFFFF ? null : Str(Take(n), t); }
                case 0xA5: case 0xAD:
                    if (t.Plp) return Plp();
                    { int n = U16(); return n == 0xFFFF ? null : Take(n); }
                case 0x23: case 0x63: case 0x22:
                    { int n = (int)U32(); if (n == -1) return null; var d = Take(n); return t.Type == 0x22 ? d : Str(d, t); }
                case 0x30: return B();
                case 0x34: return (short)U16();
                case 0x38: return (int)U32();
                case 0x7F: { long v = BitConverter.ToInt64(_b, _p); _p += 8; return v; }
                case 0x32: return B() != 0;
                case 0x3E: { double v = BitConverter.ToDouble(_b, _p); _p += 8; return v; }
                case 0x3D: return DateTimeN(8);
            }
            int len = B();
            if (len == 0) return null;
            switch (t.Type)
            {
                case 0x26:
                    switch (len)
                    {
                        case 1: return B();
                        case 2: return (short)U16();
                        case 4: return (int)U32();
                        default: { long v = BitConverter.ToInt64(_b, _p); _p += 8; return v; }
                    }
                case 0x68: return B() != 0;
                case 0x6D:
                    if (len == 4) { float f = BitConverter.ToSingle(_b, _p); _p += 4; return (double)f; }
                    { double d = BitConverter.ToDouble(_b, _p); _p += 8; return d; }
                case 0x6F: return DateTimeN(len);
                case 0x6E:
                    if (len == 4) return (int)U32() / 10000m;
                    { long hi = (int)U32(); long lo = U32(); return ((hi << 32) | lo) / 10000m; }
                case 0x6A: case 0x6C:
                    {
                        bool pos = B() == 1;
                        var mag = new BigInteger(Take(len - 1).Concat(new byte[] { 0 }).ToArray());
                        decimal d = (decimal)mag / (decimal)BigInteger.Pow(10, t.Scale);
                        return pos ? d : -d;
                    }
                case 0x28:
                    {
                        int days = _b[_p] | (_b[_p + 1] << 8) | (_b[_p + 2] << 16); _p += 3;
                        return new DateTime(1, 1, 1).AddDays(days);
                    }
            }
            throw new TdsException(8016, "Value type 0x" + t.Type.ToString("X2") + " is not supported by the stand-in");
        }

        object DateTimeN(int len)
        {
            var b1900 = new DateTime(1900, 1, 1);
            if (len == 4) { int days = U16(); int mins = U16(); return b1900.AddDays(days).AddMinutes(mins); }
            int d = (int)U32(); uint ticks = U32();
            return b1900.AddDays(d).AddTicks((long)Math.Round(ticks * (double)TimeSpan.TicksPerSecond / 300.0));
        }
    }
}
