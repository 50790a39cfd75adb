// Stands in for the maker's room-control unit, which is not to be had: a console program that
// listens on 127.0.0.1 only, keeps a unit's state and answers Protocol 3000 from it
// ("#NAME?\r" -> "~01@NAME Room\r\n", ERR for unknown commands and bad values), takes file loads
// (READY, the packets, length and CRC check, OK), answers the programs' UDP discovery and serves
// the last loaded project file over HTTP as /projectFile.kpr.
// Usage: mono Device.exe [tcpPort=5000] [udpPort=50000] [httpPort=8080] [model=SV-551]
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using kPacketRead;

namespace Device
{
    public class Program
    {
        public static void Main(string[] args)
        {
            int tcp = args.Length > 0 ? int.Parse(args[0]) : 5000;
            int udp = args.Length > 1 ? int.Parse(args[1]) : 50000;
            int http = args.Length > 2 ? int.Parse(args[2]) : 8080;
            var unit = new Unit(tcp, udp, http);
            if (args.Length > 3) unit.state["MODEL"] = args[3];
            Console.WriteLine("Device stand-in (" + unit.state["MODEL"] + ") on 127.0.0.1: TCP " + tcp + ", UDP " + udp + ", HTTP " + http);
            Thread.Sleep(Timeout.Infinite);
        }
    }

    /// <summary>One link to the unit (a TCP client or a UDP sender), with the load it is taking, if any.</summary>
    class Session
    {
        public Action<byte[]> Send;
        public readonly List<byte> input = new List<byte>();
        public bool admin;
        public string loadCommand, loadParams, loadName;
        public int loadLength, loadCrc, nextPacket;
        public bool loadRaw;
        public List<byte> loadData;
    }

    public class Unit
    {
        const string TimeFormat = "ddd, dd.MM.yyyy, HH:mm:ss";
        static readonly string[] Loads = { "LDFW", "LDFWS", "LDMF", "LDMFS", "LDFPGA", "FCT-ARM9-LOAD", "LOAD" };
        static readonly string[] ReadOnly = { "MODEL", "VERSION", "SN", "PROT-VER" };
        /// <summary>Settings whose echo also says OK, as their callers look for it.</summary>
        static readonly string[] Acknowledged = { "MACH-NUM", "KNET-FUNC", "LOCK-KEY", "SECUR", "PASS", "MACRO-CFG" };

        /// <summary>The unit's settings: "COMMAND" or "COMMAND KEY" -> value.</summary>
        public readonly Dictionary<string, string> state = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "MODEL", "SV-551" }, { "NAME", "Room-1" }, { "VERSION", "1.20.0.1" }, { "SN", "00000000000001" },
            { "PROT-VER", "3000:2.0" }, { "MACH-NUM", "1" }, { "NTIP", "127.0.0.1" }, { "NTGT", "127.0.0.1" },
            { "NTMSK", "255.0.0.0" }, { "NTMC", "00-1D-56-00-00-01" }, { "NTDH", "0" }, { "ETHP", "5000" },
            { "ETHP TCP", "5000" }, { "ETHP UDP", "50000" }, { "NET-DNS 1", "127.0.0.1" }, { "NET-DNS 2", "127.0.0.1" },
            { "TIME-LOC", "0,0" }, { "TIME-SRV", "0,127.0.0.1,0" }, { "SECUR", "OFF" }, { "PASS ADMIN", "33333" },
            { "PASS USER", "" }, { "DESCRIPTION 1", "Controller" }, { "BACKLIT", "2" }, { "LOCK-KEY", "0000" },
            { "KNET-FUNC", "0" }, { "MAP-BTN 1", "1" }, { "MAP-BTN 2", "2" }, { "MAP-BTN 3", "3" },
        };
        /// <summary>Loaded files by name (LOAD) or by load command (firmware, FPGA, memory file).</summary>
        public readonly Dictionary<string, byte[]> files = new Dictionary<string, byte[]>(StringComparer.OrdinalIgnoreCase);
        public readonly Dictionary<string, byte[]> macros = new Dictionary<string, byte[]>();
        public byte[] projectFile;
        TimeSpan clockOffset;
        bool resetting;

        readonly TcpListener tcp;
        readonly UdpClient udp;
        readonly HttpListener http;
        readonly List<TcpClient> clients = new List<TcpClient>();
        readonly Dictionary<IPEndPoint, Session> udpSessions = new Dictionary<IPEndPoint, Session>();
        readonly List<Session> sessions = new List<Session>();

        public Unit(int tcpPort, int udpPort, int httpPort)
        {
            tcp = new TcpListener(IPAddress.Loopback, tcpPort);
            tcp.Start();
            Run(AcceptLoop);
            udp = new UdpClient(new IPEndPoint(IPAddress.Loopback, udpPort));
            Run(UdpLoop);
            http = new HttpListener();
            http.Prefixes.Add("http://127.0.0.1:" + httpPort + "/");
            http.Start();
            Run(HttpLoop);
        }

        public void Stop()
        {
            tcp.Stop();
            udp.Close();
            http.Close();
            // A socket closed while its reader waits sends nothing under Mono: shut it down first.
            lock (this) clients.ForEach(c => { try { c.Client.Shutdown(SocketShutdown.Both); } catch (Exception) { } c.Close(); });
        }

        static void Run(ThreadStart loop)
        {
            new Thread(() => { try { loop(); } catch (Exception) { } }) { IsBackground = true }.Start();
        }

        int Id => int.Parse(state["MACH-NUM"]);

        string Line(string body)
        {
            return "~" + Id.ToString("00") + "@" + body + "\r\n";
        }

        void AcceptLoop()
        {
            while (true)
            {
                TcpClient client = tcp.AcceptTcpClient();
                NetworkStream stream = client.GetStream();
                var session = new Session { Send = b => stream.Write(b, 0, b.Length) };
                lock (this) { clients.Add(client); sessions.Add(session); }
                Run(() =>
                {
                    var buffer = new byte[4096];
                    int n;
                    while ((n = stream.Read(buffer, 0, buffer.Length)) > 0)
                        Feed(session, buffer.Take(n).ToArray());
                });
            }
        }

        void UdpLoop()
        {
            while (true)
            {
                IPEndPoint from = null;
                byte[] datagram;
                try { datagram = udp.Receive(ref from); }
                catch (SocketException) { continue; }
                Session session;
                lock (this)
                {
                    if (!udpSessions.TryGetValue(from, out session))
                    {
                        IPEndPoint to = from;
                        udpSessions[from] = session = new Session { Send = b => udp.Send(b, b.Length, to) };
                        sessions.Add(session);
                    }
                }
                if (session.loadCommand == null && datagram.Length == 7 && datagram.All(b => b == 0))
                    session.Send(Discovery());
                else
                    Feed(session, datagram);
            }
        }

        void HttpLoop()
        {
            while (true)
            {
                HttpListenerContext context = http.GetContext();
                byte[] body;
                lock (this) body = projectFile;
                if (context.Request.Url.AbsolutePath.Equals("/projectFile.kpr", StringComparison.OrdinalIgnoreCase) && body != null)
                {
                    context.Response.ContentType = "application/octet-stream";
                    context.Response.ContentLength64 = body.Length;
                    context.Response.OutputStream.Write(body, 0, body.Length);
                }
                else
                    context.Response.StatusCode = 404;
                context.Response.Close();
            }
        }

        /// <summary>The 50-byte discovery answer GeneralComm.CommDataToDeviceDetail reads.</summary>
        byte[] Discovery()
        {
            var answer = new byte[50];
            lock (this)
            {
                IPAddress.Parse(state["NTIP"]).GetAddressBytes().CopyTo(answer, 7);
                state["NTMC"].Split('-', ':', '.').Select(h => Convert.ToByte(h, 16)).ToArray().CopyTo(answer, 11);
                IPAddress.Parse(state["NTGT"]).GetAddressBytes().CopyTo(answer, 17);
                IPAddress.Parse(state["NTMSK"]).GetAddressBytes().CopyTo(answer, 21);
                answer[26] = 1;
                answer[27] = 7;
                string[] version = state["VERSION"].Split('.');
                answer[28] = byte.Parse(version[0]);
                answer[29] = byte.Parse(version.Length > 1 ? version[1] : "0");
                Encoding.ASCII.GetBytes(state["NAME"].PadRight(20, '\0').Substring(0, 20)).CopyTo(answer, 30);
            }
            return answer;
        }

        /// <summary>Takes what a link sent: command lines, or the packets of a load in progress.</summary>
        void Feed(Session s, byte[] data)
        {
            var replies = new List<string>();
            lock (this)
            {
                s.input.AddRange(data);
                while (true)
                {
                    if (s.loadCommand != null && s.loadRaw)
                    {
                        if (s.input.Count < s.loadLength) break;
                        macros[s.loadParams.Substring(0, s.loadParams.LastIndexOf(','))] = s.input.Take(s.loadLength).ToArray();
                        s.input.RemoveRange(0, s.loadLength);
                        replies.Add(Line(s.loadCommand + " " + s.loadParams + " OK"));
                        s.loadCommand = null;
                    }
                    else if (s.loadCommand != null)
                    {
                        if (s.input.Count < 4) break;
                        int packet = s.input[0] << 8 | s.input[1], length = s.input[2] << 8 | s.input[3];
                        if (s.input.Count < 4 + length) break;
                        s.loadData.AddRange(s.input.Skip(4).Take(Math.Max(0, length - 2)));
                        s.input.RemoveRange(0, 4 + length);
                        if (packet != s.nextPacket++ || length < 2)
                        {
                            replies.Add(Line(s.loadCommand + " ERR 003"));
                            s.loadCommand = null;
                        }
                        else if (s.loadData.Count < s.loadLength)
                            replies.Add(Line(s.loadCommand + " " + packet + " OK"));
                        else
                            replies.Add(FinishLoad(s));
                    }
                    else
                    {
                        int end = s.input.FindIndex(b => b == '\r' || b == '\n');
                        if (end < 0) break;
                        string line = Encoding.ASCII.GetString(s.input.Take(end).ToArray());
                        s.input.RemoveRange(0, end + 1);
                        int hash = line.IndexOf('#');
                        if (hash < 0) continue;
                        string reply = Handle(s, line.Substring(hash + 1).Trim());
                        Console.WriteLine(line.Substring(hash).Trim() + (reply == null ? "" : "  ->  " + reply.Trim()));
                        if (reply != null) replies.Add(reply);
                        if (s.loadCommand != null && s.input.Count > 0 && s.input[0] == '\n') s.input.RemoveAt(0);
                    }
                }
            }
            foreach (string reply in replies) s.Send(Encoding.ASCII.GetBytes(reply));
            if (resetting) Reset();
        }

        string FinishLoad(Session s)
        {
            byte[] file = s.loadData.ToArray();
            string command = s.loadCommand;
            s.loadCommand = null;
            if (file.Length != s.loadLength) return Line(command + " ERR 003");
            if (s.loadCrc >= 0 && new KCRC(0).ComputeChecksum(file) != s.loadCrc) return Line(command + " ERR 008");
            files[s.loadName] = file;
            if (s.loadName.EndsWith(".kpr", StringComparison.OrdinalIgnoreCase)) projectFile = file;
            Console.WriteLine("Loaded " + s.loadName + ", " + file.Length + " bytes");
            return Line(command + " " + s.loadParams + " OK");
        }

        /// <summary>Drops every link, as the unit restarting does; listeners take new ones.</summary>
        void Reset()
        {
            lock (this)
            {
                resetting = false;
                clients.ForEach(c => c.Close());
                clients.Clear();
                udpSessions.Clear();
                sessions.ForEach(x => { x.admin = false; x.loadCommand = null; x.input.Clear(); });
            }
        }

        /// <summary>Answers one command line (without its "#"); null when it is for another unit.</summary>
        string Handle(Session s, string text)
        {
            int at = text.IndexOf('@'), kid;
            if (at >= 0 && at <= 3 && int.TryParse(text.Substring(0, at), out kid))
            {
                if (kid != Id) return null;
                text = text.Substring(at + 1).Trim();
            }
            if (text == "" || text == "#") return Line(" OK");

            int space = text.IndexOf(' ');
            string command = (space < 0 ? text : text.Substring(0, space)).ToUpperInvariant();
            string param = space < 0 ? "" : text.Substring(space + 1).Trim();
            string[] p = param == "" ? new string[0] : param.Split(',').Select(x => x.Trim()).ToArray();

            if (command.EndsWith("?")) return Query(command.TrimEnd('?'), p);
            if (state["SECUR"] == "ON" && !s.admin && command != "LOGIN") return Line(command + " ERR 004");

            int length;
            switch (command)
            {
                case "LOGIN":
                    string role = p.Length > 0 ? p[0].ToUpperInvariant() : "";
                    if (p.Length != 2 || (role != "ADMIN" && role != "USER") || state["PASS " + role] != p[1]) return Line("LOGIN ERR 004");
                    s.admin = role == "ADMIN";
                    return Line("LOGIN " + param + " OK");
                case "RESET":
                    resetting = true;
                    return Line("RESET OK");
                case "STOP":
                    return Line("STOP OK");
                case "FORMAT":
                    files.Clear();
                    macros.Clear();
                    projectFile = null;
                    return Line("FORMAT OK");
                case "UPGRADE":
                case "UPGRADES":
                    // Applies the firmware the matching load left.
                    return files.Remove(command == "UPGRADE" ? "LDFW" : "LDFWS") ? Line(command + " OK") : Line(command + " ERR 003");
                case "FCT-ARM9-ERASE":
                    files.Remove("FCT-ARM9-LOAD");
                    return Line(command + " OK");
                case "FCT-MODEL":
                case "FCT-SN":
                case "FCT-MAC":
                    return Set(command.Substring(4) == "MAC" ? "NTMC" : command.Substring(4), command, param, true);
                case "TIME":
                    DateTime time;
                    if (!DateTime.TryParseExact(param, TimeFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, out time))
                        return Line("TIME ERR 003");
                    clockOffset = time - DateTime.Now;
                    return Line("TIME " + param + " OK");
                case "SECUR":
                    // The programs' secure-mode lists send ON / OFF, the form a query answers.
                    return Set(command, command, param.ToUpperInvariant(), false);
                case "MACRO-CLR":
                    foreach (string key in macros.Keys.Where(k => k.Split(',')[0] == param).ToList()) macros.Remove(key);
                    return Line("MACRO-CLR " + param + " OK");
                case "MACRO":
                    if (p.Length != 4 || !int.TryParse(p[3], out length) || length <= 0) return Line("MACRO ERR 003");
                    s.loadCommand = command;
                    s.loadParams = param;
                    s.loadLength = length;
                    s.loadRaw = true;
                    return Line("MACRO " + param + " READY");
                case "MACRO-CFG":
                    if (p.Length < 3) return Line("MACRO-CFG ERR 003");
                    state["MACRO-CFG " + p[0] + "," + p[1]] = string.Join(",", p.Skip(2));
                    return Line("MACRO-CFG " + param + " OK");
            }

            if (Loads.Contains(command))
            {
                // LOAD name,len; LDFW len; LDFWS / LDMF / LDMFS len,crc,check; LDFPGA len,crc,1,check.
                bool check = command == "LDFPGA" ? p.Length > 3 && p[3] == "1" : command != "LOAD" && p.Length > 2 && p[2] == "1";
                int crc = -1;
                if (!int.TryParse(p.ElementAtOrDefault(command == "LOAD" ? 1 : 0), out length) || length <= 0
                    || (command == "LOAD" && p[0] == "") || (check && !int.TryParse(p[1], out crc)))
                    return Line(command + " ERR 003");
                byte[] held;
                if (check && files.TryGetValue(command == "LOAD" ? p[0] : command, out held) && new KCRC(0).ComputeChecksum(held) == crc)
                    return Line(command + " ERR 009");
                s.loadCommand = command;
                s.loadParams = param;
                s.loadName = command == "LOAD" ? p[0] : command;
                s.loadLength = length;
                s.loadCrc = crc;
                s.loadRaw = false;
                s.nextPacket = 1;
                s.loadData = new List<byte>();
                return Line(command + " " + param + " READY");
            }

            // A setting: "CMD value", or "CMD key,value" for settings kept per key (PASS ADMIN,x).
            if (p.Length >= 2 && state.ContainsKey(command + " " + p[0]))
                return Set(command + " " + p[0].ToUpperInvariant(), command, param.Substring(param.IndexOf(',') + 1).Trim(), false);
            if (ReadOnly.Contains(command)) return Line(command + " ERR 002");
            return Set(command, command, param, false);
        }

        string Set(string key, string command, string value, bool factory)
        {
            if (!state.ContainsKey(key)) return Line(command + " ERR 002");
            if (!Valid(key, value)) return Line(command + " ERR 003");
            state[key] = value;
            string echo = key.Contains(' ') ? key.Substring(key.IndexOf(' ') + 1) + "," + value : value;
            return Line(command + " " + echo + (factory || Acknowledged.Contains(command) ? " OK" : ""));
        }

        static bool Valid(string key, string value)
        {
            int n;
            switch (key.Split(' ')[0])
            {
                case "NTIP": case "NTGT": case "NTMSK": case "NET-DNS":
                    string[] parts = value.Split('.');
                    return parts.Length == 4 && parts.All(x => byte.TryParse(x, out _));
                case "ETHP":
                    return int.TryParse(value, out n) && n > 0 && n < 65536;
                case "NTDH": case "KNET-FUNC":
                    return value == "0" || value == "1";
                case "SECUR":
                    return value == "ON" || value == "OFF";
                case "MACH-NUM":
                    return int.TryParse(value, out n) && n >= 1 && n <= 255;
                case "NTMC":
                    return Regex.IsMatch(value, "^([0-9A-Fa-f]{2}[-:.]){5}[0-9A-Fa-f]{2}$");
                case "PASS":
                    return value.Length <= 15;
                default:
                    return value != "";
            }
        }

        string Query(string command, string[] p)
        {
            if (command == "TIME") return Line("TIME " + (DateTime.Now + clockOffset).ToString(TimeFormat, CultureInfo.InvariantCulture));
            string key = p.Length > 0 ? command + " " + p[0] : command;
            if (!state.ContainsKey(key)) key = command;
            if (!state.ContainsKey(key)) return Line(command + " ERR 002");
            return Line(command + " " + (p.Length > 0 ? p[0] + "," : "") + state[key]);
        }
    }
}
