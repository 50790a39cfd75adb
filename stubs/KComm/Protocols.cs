// Replaces the maker's connection library KComm (not in the repository): the protocols a
// Connection speaks. Protocol 3000 is written out from the project's own code that speaks it
// ("#NAME?\r" out, "~01@NAME room\r\n" back); the other protocols only pass their lines on.
using System;
using System.Collections.Generic;
using System.Linq;

namespace KComm.Protocols
{
    public enum ProtocolName
    {
        Protocol2000, Protocol3000, Protocol3001, ProtocolDC9600, ProtocolDC115200,
        ProtocolLumens, ProtocolLumensAiO, ProtocolMV5, ProtocolRFC, K2000_SV_1_0
    }

    public class Protocol
    {
        public enum LOGIN { LOGIN_NONE, LOGIN_USER, LOGIN_ADMIN }

        public delegate void dataReceivedHandler(string[] data, string type, int kid);
        /// <summary>Raised on the receive thread for every reply line, answered or unsolicited, but those that SendWaitResponse and SendFileWaitResponse wait for.</summary>
        public event dataReceivedHandler dataReceived;

        public int protocol_ver_mayor;
        public int protocol_ver_minor;
        public string handshake = "#\r";
        public LOGIN loginType = LOGIN.LOGIN_NONE;

        /// <summary>The bytes that send the named command (for this protocol the name is the command).</summary>
        public virtual string BuildCommand(string command, string[] parameters, bool query)
        {
            return command + (parameters != null && parameters.Length > 0 ? " " + string.Join(",", parameters) : "") + "\r";
        }

        /// <summary>The wire name a reply to the named command carries.</summary>
        public virtual string WireName(string command)
        {
            return command;
        }

        /// <summary>Takes one reply line; returns what raises dataReceived for it, null for none.</summary>
        public virtual Action Parse(string line)
        {
            return () => dataReceived?.Invoke(new[] { line.Trim() }, "DATA", 0);
        }

        protected Action Raise(string[] data, string type, int kid)
        {
            return () => dataReceived?.Invoke(data, type, kid);
        }
    }

    /// <summary>
    /// Protocol 3000: "#[0kid@]CMD[?] [p1,p2...]\r" out, "~kid@CMD p1,p2...\r\n" or
    /// "~kid@[CMD ]ERR nnn\r\n" back. The handshake "#\r" is answered "~01@ OK\r\n".
    /// </summary>
    public class Protocol3000 : Protocol
    {
        /// <summary>The symbolic names the programs use and the commands they stand for.</summary>
        static readonly Dictionary<string, string> names = new Dictionary<string, string>
        {
            { "MODEL_NAME", "MODEL" }, { "UNIT_NAME", "NAME" }, { "UNIT_VERSION", "VERSION" },
            { "SERIAL_NUMBER", "SN" }, { "PROTOCOL_VERSION", "PROT-VER" }, { "MACH_NUM", "MACH-NUM" },
            { "NET_IP", "NTIP" }, { "NET_GATEWAY", "NTGT" }, { "NET_MASK", "NTMSK" }, { "NET_MAC", "NTMC" },
            { "NET_DHCP", "NTDH" }, { "NET_PORT", "ETHP" }, { "SECURITY", "SECUR" }, { "LOGIN", "LOGIN" },
        };

        /// <summary>With addressing on, commands go to machineNumber as "#0n@CMD".</summary>
        public bool addressed;
        public int machineNumber = 1;

        public Protocol3000(bool addressed)
        {
            this.addressed = addressed;
        }

        public override string WireName(string command)
        {
            string wire;
            return names.TryGetValue(command, out wire) ? wire : command;
        }

        public override string BuildCommand(string command, string[] parameters, bool query)
        {
            return "#" + (addressed ? "0" + machineNumber + "@" : "") + WireName(command) + (query ? "?" : "")
                   + (parameters != null && parameters.Length > 0 ? " " + string.Join(",", parameters) : "") + "\r";
        }

        /// <summary>The part of a reply after its command name: "room" from "~01@NAME room".</summary>
        public static string Value(string reply)
        {
            int at = reply.IndexOf('@');
            if (at < 0) return "";
            string rest = reply.Substring(at + 1).Trim();
            if (rest.StartsWith("ERR")) return rest;
            int space = rest.IndexOf(' ');
            return space < 0 ? "" : rest.Substring(space + 1).Trim();
        }

        public override Action Parse(string line)
        {
            line = line.Trim();
            int tilde = line.IndexOf('~'), at = line.IndexOf('@');
            if (tilde < 0 || at < tilde) return null;
            int kid;
            int.TryParse(line.Substring(tilde + 1, at - tilde - 1), out kid);
            string rest = line.Substring(at + 1).Trim();
            string wire = rest.StartsWith("ERR") || rest == "OK" ? "" : rest.Split(' ')[0];
            string value = Value(line);
            string type = wire == "" ? (rest == "OK" ? "HANDSHAKE" : "ERR")
                                     : names.Where(n => n.Value == wire).Select(n => n.Key).DefaultIfEmpty(wire).First();

            if (wire == "PROT-VER" && value.Contains(":"))
            {
                string[] ver = value.Substring(value.IndexOf(':') + 1).Split('.');
                int.TryParse(ver[0], out protocol_ver_mayor);
                if (ver.Length > 1) int.TryParse(ver[1], out protocol_ver_minor);
            }
            if (wire == "LOGIN" && value.EndsWith("OK"))
                loginType = value.StartsWith("ADMIN", StringComparison.OrdinalIgnoreCase) ? LOGIN.LOGIN_ADMIN : LOGIN.LOGIN_USER;

            return Raise(value == "" ? new[] { rest } : value.Split(','), type, kid);
        }
    }

    /// <summary>Protocol 3000 addressed to a K-NET machine number.</summary>
    public class Protocol3001 : Protocol3000
    {
        public Protocol3001() : base(true) { }
    }

    public class Protocol2000 : Protocol { }

    public class ProtocolRFC : Protocol { }

    public class ProtocolLuments : Protocol
    {
        public ProtocolName name;
        public ProtocolLuments(ProtocolName name) { this.name = name; }
    }

    public class ProtocolMV5 : Protocol
    {
        public ProtocolName name;
        public ProtocolMV5(ProtocolName name) { this.name = name; }
    }

    public class PLumensNative : Protocol
    {
        public ProtocolName name;
        public PLumensNative(ProtocolName name) { this.name = name; }
    }

    /// <summary>One setting of a unit as the device-details dialog shows it.</summary>
    public class DeviceDetail
    {
        public string Name;
        public string Value;
        public string GroupId;
        public bool Editable;
        /// <summary>The symbolic command that reads and sets it, and its key parameter if any.</summary>
        public string Command;
        public string Key;
    }
}
