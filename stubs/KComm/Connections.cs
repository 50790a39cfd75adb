// Replaces the maker's connection library KComm (not in the repository): a link to a unit over
// TCP, UDP or a serial port, with a receive thread that hands every reply line to the protocol.
// A command sent on a link that was open and is closed now raises ConnectionError once, as a
// broken link does.
// File loads go out in the packets the project's own senders build (CommSocket.vb,
// LoadFWUpgrade.vb): 2-byte packet number from 1, 2-byte length (data + 2), the data, and the
// two trailing bytes "AA"; the unit answers each packet with a line holding OK or ERR.
using System;
using System.Collections.Generic;
using System.IO.Ports;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using KComm.Parameters;
using KComm.Protocols;

namespace KComm.Connections
{
    public abstract class Connection
    {
        public delegate void ConnectionErrorHandler();
        public delegate void FilePacketWasSendHandler(int currentPacket, int totalPackets, string error);
        /// <summary>Raised when the link breaks or the unit does not answer the handshake.</summary>
        public event ConnectionErrorHandler ConnectionError;
        public event FilePacketWasSendHandler FilePacketWasSend;

        /// <summary>Seconds SendWaitResponse waits when no timeout is given.</summary>
        public const int DEFAULT_TIMEOUT = 3;
        const int PACKET_TIMEOUT = 20;

        public Protocol protocol = new Protocol3000(false);
        /// <summary>The bytes received since the last command was sent.</summary>
        public byte[] _buffer_data = new byte[0];
        public bool cancelFileSend;
        /// <summary>File data bytes per packet.</summary>
        public int PacketSize = 150;

        protected ConnectionParams connectionParams;
        protected volatile bool connected;
        volatile bool wasOpen;
        protected byte endByte = (byte)'\n';

        readonly object sync = new object();
        readonly List<byte> received = new List<byte>();
        readonly List<byte> line = new List<byte>();
        volatile Thread reader;
        string quietReply;
        bool quiet;

        protected abstract void Open();
        protected abstract void Close();
        protected abstract void Write(byte[] data);
        /// <summary>Blocks for data: the count read, 0 when the link closed, -1 for nothing yet.</summary>
        protected abstract int Read(byte[] buffer);
        protected virtual void Configure(ConnectionParams p) { }

        public void addConnectionParams(ConnectionParams p)
        {
            connectionParams = p;
            Configure(p);
        }

        public ConnectionParams getConnectionParams()
        {
            return connectionParams;
        }

        public virtual void Connect()
        {
            Disconnect();
            Open();
            connected = true;
            wasOpen = true;
            reader = new Thread(ReadLoop) { IsBackground = true, Name = "KComm receive" };
            reader.Start();
        }

        public virtual void Disconnect()
        {
            connected = false;
            reader = null;
            try { Close(); } catch (Exception) { }
        }

        public bool isConnected()
        {
            return connected;
        }

        void ReadLoop()
        {
            Thread me = Thread.CurrentThread;
            byte[] buffer = new byte[4096];
            try
            {
                while (reader == me)
                {
                    int n = Read(buffer);
                    if (n == 0) break;
                    if (n > 0) Received(buffer, n);
                }
            }
            catch (Exception ex)
            {
                Utils.writeToLogFile("Receive: " + ex.Message);
            }
            if (reader == me) Broken();
        }

        void Broken()
        {
            connected = false;
            wasOpen = false;
            reader = null;
            try { Close(); } catch (Exception) { }
            lock (sync) Monitor.PulseAll(sync);
            ConnectionError?.Invoke();
        }

        /// <summary>
        /// Each complete line goes to the protocol before a waiting call sees it, so what the
        /// protocol keeps (version, login) is set when the call returns; the events are raised after,
        /// except for the replies that SendWaitResponse and SendFileWaitResponse wait for.
        /// </summary>
        void Received(byte[] buffer, int count)
        {
            var raise = new List<Action>();
            lock (sync)
            {
                for (int i = 0; i < count; i++)
                {
                    received.Add(buffer[i]);
                    line.Add(buffer[i]);
                    if (buffer[i] != endByte) continue;
                    string l = Encoding.ASCII.GetString(line.ToArray());
                    line.Clear();
                    Utils.writeToLogFile("Received: " + l.Trim());
                    Action r = protocol.Parse(l);
                    // The answer to a SendCommandWaitResponse that asked not to raise it stays quiet.
                    if (quietReply != null && l.Contains("@" + quietReply)) quietReply = null;
                    else if (r != null && !quiet) raise.Add(r);
                }
                _buffer_data = received.ToArray();
                Monitor.PulseAll(sync);
            }
            raise.ForEach(r => r());
        }

        public void Send(string command)
        {
            Send(Encoding.ASCII.GetBytes(command));
        }

        public void Send(byte[] data)
        {
            if (!connected)
            {
                if (wasOpen)
                {
                    wasOpen = false;
                    ConnectionError?.Invoke();
                }
                return;
            }
            Utils.writeToLogFile("Send: " + Encoding.ASCII.GetString(data).Trim());
            try
            {
                Write(data);
            }
            catch (Exception ex)
            {
                Utils.writeToLogFile("Send: " + ex.Message);
                Broken();
            }
        }

        /// <summary>
        /// Sends data and waits up to timeout seconds until what came back satisfies done;
        /// returns what came back (empty when nothing did). A quiet exchange raises no events.
        /// </summary>
        string Exchange(byte[] data, Func<string, bool> done, long timeout, bool quiet = true)
        {
            lock (sync)
            {
                received.Clear();
                _buffer_data = new byte[0];
                this.quiet = quiet;
            }
            Send(data);
            DateTime end = DateTime.Now.AddSeconds(timeout);
            lock (sync)
            {
                while (true)
                {
                    string text = Encoding.ASCII.GetString(received.ToArray());
                    TimeSpan left = end - DateTime.Now;
                    if (done(text) || !connected || left <= TimeSpan.Zero)
                    {
                        this.quiet = false;
                        return text;
                    }
                    Monitor.Wait(sync, left);
                }
            }
        }

        bool CompleteLine(string text)
        {
            return text.Length > 0 && text[text.Length - 1] == (char)endByte;
        }

        /// <summary>
        /// Waits for the expected text, or for an ERR line; returns what came back without line ends,
        /// as DeviceDetail's parsers take the values. The one-line forms below keep the line end.
        /// </summary>
        public string SendWaitResponse(byte[] command, string expected, long timeout = DEFAULT_TIMEOUT)
        {
            return Exchange(command, t => t.Contains(expected) || (t.Contains("ERR") && CompleteLine(t)), timeout).Replace("\r", "").Replace("\n", "");
        }

        public string SendWaitResponse(string command, string expected, long timeout = DEFAULT_TIMEOUT)
        {
            return SendWaitResponse(Encoding.ASCII.GetBytes(command), expected, timeout);
        }

        /// <summary>Waits for one complete reply line.</summary>
        public string SendWaitResponse(byte[] command, long timeout)
        {
            return Exchange(command, CompleteLine, timeout);
        }

        public string SendWaitResponse(string command, long timeout)
        {
            return SendWaitResponse(Encoding.ASCII.GetBytes(command), timeout);
        }

        public string SendWaitResponse(string command)
        {
            return SendWaitResponse(command, (long)DEFAULT_TIMEOUT);
        }

        public string SendWaitResponse(byte[] command)
        {
            return SendWaitResponse(command, (long)DEFAULT_TIMEOUT);
        }

        /// <summary>The handshake: true when the unit answers OK.</summary>
        public bool ping()
        {
            if (SendWaitResponse(protocol.handshake, "OK").Contains("OK")) return true;
            ConnectionError?.Invoke();
            return false;
        }

        /// <summary>True when the unit's security is on, so a login is needed.</summary>
        public bool isSecure()
        {
            return SendCommandWaitResponse("SECURITY", true, false).Trim() == "ON";
        }

        /// <summary>
        /// Sends a command by its symbolic name (MODEL_NAME, UNIT_NAME, NET_IP...) and returns the
        /// value of the reply ("ERR nnn" on an error, empty when none came). The reply also goes
        /// to protocol.dataReceived unless raiseEvent is false.
        /// </summary>
        public string SendCommandWaitResponse(string command, string[] parameters, bool query, bool raiseEvent = true)
        {
            string wire = protocol.WireName(command);
            lock (sync) quietReply = raiseEvent ? null : wire;
            string reply = Exchange(Encoding.ASCII.GetBytes(protocol.BuildCommand(command, parameters, query)),
                                    t => CompleteLine(t) && (t.Contains("@" + wire) || t.Contains("ERR")), DEFAULT_TIMEOUT, false);
            lock (sync) quietReply = null;
            return Protocol3000.Value(reply);
        }

        public string SendCommandWaitResponse(string command, bool query, bool raiseEvent = true)
        {
            return SendCommandWaitResponse(command, new string[0], query, raiseEvent);
        }

        /// <summary>Sends a command by its symbolic name; the reply comes through protocol.dataReceived.</summary>
        public void SendCommand(string command, string[] parameters, bool query)
        {
            Send(protocol.BuildCommand(command, parameters, query));
        }

        public void SendCommand(string command, bool query)
        {
            SendCommand(command, new string[0], query);
        }

        /// <summary>
        /// Sends a file after the unit answered READY to its load command, PacketSize bytes a
        /// packet, waiting for each packet's answer. Returns the unit's last answer, or empty when
        /// it stopped answering or the send was cancelled.
        /// </summary>
        public string SendFileWaitResponse(byte[] file)
        {
            cancelFileSend = false;
            int size = Math.Max(1, PacketSize);
            int total = Math.Max(1, (file.Length + size - 1) / size);
            string reply = "";
            for (int packet = 1; packet <= total; packet++)
            {
                if (cancelFileSend || !connected)
                {
                    cancelFileSend = false;
                    return "";
                }
                int offset = (packet - 1) * size;
                int length = Math.Min(size, file.Length - offset);
                byte[] data = new byte[length + 6];
                data[0] = (byte)(packet >> 8);
                data[1] = (byte)packet;
                data[2] = (byte)((length + 2) >> 8);
                data[3] = (byte)(length + 2);
                Array.Copy(file, offset, data, 4, length);
                data[length + 4] = (byte)'A';
                data[length + 5] = (byte)'A';

                reply = Exchange(data, t => CompleteLine(t) && (t.Contains("OK") || t.Contains("ERR")), PACKET_TIMEOUT);
                string error = reply.Contains("ERR") ? reply.Trim() : !reply.Contains("OK") ? "Unit is not responding" : null;
                FilePacketWasSend?.Invoke(packet, total, error);
                if (error != null) return reply;
            }
            FilePacketWasSend?.Invoke(total + 1, total, null);
            return reply;
        }

        /// <summary>The settings of one group, read from the unit.</summary>
        public void retrieveDeviceDetailsByGroupID(ref List<DeviceDetail> details, string groupId)
        {
            foreach (string[] d in deviceDetails)
            {
                if (d[0] != groupId) continue;
                var detail = new DeviceDetail { GroupId = d[0], Name = d[1], Command = d[2], Key = d[3], Editable = d[4] == "1" };
                string value = SendCommandWaitResponse(detail.Command, detail.Key == null ? new string[0] : new[] { detail.Key }, true);
                detail.Value = detail.Key != null && value.StartsWith(detail.Key + ",") ? value.Substring(detail.Key.Length + 1) : value;
                details.Add(detail);
            }
        }

        /// <summary>Sets one setting on the unit; returns the reply value ("ERR nnn" on failure).</summary>
        public string setDeviceDetail(DeviceDetail detail)
        {
            return SendCommandWaitResponse(detail.Command, detail.Key == null ? new[] { detail.Value } : new[] { detail.Key, detail.Value }, false);
        }

        /// <summary>Group, name, symbolic command, key parameter, editable.</summary>
        static readonly string[][] deviceDetails =
        {
            new[] { "Unit Info", "Model", "MODEL_NAME", null, "0" },
            new[] { "Unit Info", "Unit Name", "UNIT_NAME", null, "1" },
            new[] { "Unit Info", "Version", "UNIT_VERSION", null, "0" },
            new[] { "Unit Info", "Serial Number", "SERIAL_NUMBER", null, "0" },
            new[] { "Connectivity", "DHCP", "NET_DHCP", null, "1" },
            new[] { "Connectivity", "IP Address", "NET_IP", null, "1" },
            new[] { "Connectivity", "Gateway", "NET_GATEWAY", null, "1" },
            new[] { "Connectivity", "Mask", "NET_MASK", null, "1" },
            new[] { "Connectivity", "UDP Port", "NET_PORT", "UDP", "1" },
            new[] { "Connectivity", "MAC", "NET_MAC", null, "0" },
        };
    }

    public class ConnectionTCP : Connection
    {
        public IPEndPoint iep;
        TcpClient client;
        NetworkStream stream;

        protected override void Configure(ConnectionParams p)
        {
            var tcp = (ConnectionParamsTCP)p;
            iep = new IPEndPoint(tcp.ipAddress, tcp.port);
        }

        protected override void Open()
        {
            client = new TcpClient();
            IAsyncResult r = client.BeginConnect(iep.Address, iep.Port, null, null);
            if (!r.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(DEFAULT_TIMEOUT)))
            {
                client.Close();
                throw new SocketException((int)SocketError.TimedOut);
            }
            client.EndConnect(r);
            stream = client.GetStream();
        }

        protected override void Close()
        {
            client?.Close();
        }

        protected override void Write(byte[] data)
        {
            stream.Write(data, 0, data.Length);
        }

        protected override int Read(byte[] buffer)
        {
            return stream.Read(buffer, 0, buffer.Length);
        }
    }

    public class ConnectionUDP : Connection
    {
        /// <summary>The local port to send from; 0 takes any free one.</summary>
        public int LocalPort;
        UdpClient client;

        protected override void Open()
        {
            var udp = (ConnectionParamsUDP)connectionParams;
            client = new UdpClient(new IPEndPoint(IPAddress.Any, LocalPort));
            client.Connect(udp.ipAddress, udp.port);
        }

        protected override void Close()
        {
            client?.Close();
        }

        protected override void Write(byte[] data)
        {
            client.Send(data, data.Length);
        }

        protected override int Read(byte[] buffer)
        {
            IPEndPoint from = null;
            byte[] datagram;
            try
            {
                datagram = client.Receive(ref from);
            }
            catch (SocketException)
            {
                // A port that is not listening answers with an ICMP error; UDP keeps listening.
                return -1;
            }
            int n = Math.Min(datagram.Length, buffer.Length);
            Array.Copy(datagram, buffer, n);
            return n;
        }
    }

    public class ConnectionSerial : Connection
    {
        SerialPort port;

        public bool _isConnected
        {
            get { return connected; }
            set { connected = value; }
        }

        /// <summary>The byte that ends a reply line.</summary>
        public byte DataEndByte
        {
            get { return endByte; }
            set { endByte = value; }
        }

        /// <summary>
        /// Puts the unit on the port into Protocol 3000: sends it the handshake at the port's
        /// speed. A port that cannot be opened is left alone.
        /// </summary>
        public void swithToP3k(string portName)
        {
            try
            {
                using (var p = new SerialPort(portName, 115200))
                {
                    p.Open();
                    p.Write(protocol.handshake);
                }
            }
            catch (Exception ex)
            {
                Utils.writeToLogFile("swithToP3k: " + ex.Message);
            }
        }

        protected override void Open()
        {
            var serial = (ConnectionParamSerial)connectionParams;
            port = new SerialPort(serial.Port, serial.baud, Parity.None, 8, StopBits.One) { ReadTimeout = 200 };
            port.Open();
        }

        protected override void Close()
        {
            port?.Close();
        }

        protected override void Write(byte[] data)
        {
            port.Write(data, 0, data.Length);
        }

        protected override int Read(byte[] buffer)
        {
            try
            {
                return port.Read(buffer, 0, buffer.Length);
            }
            catch (TimeoutException)
            {
                return -1;
            }
        }
    }
}
