// Replaces the maker's connection library KComm (not in the repository): the connection
// parameters the programs fill in before they hand them to a Connection.
using System.Net;

namespace KComm.Parameters
{
    /// <summary>
    /// Every spelling the callers use. Names that mean the same link share a value, so
    /// CONN_COM_PORT, SERIAL and Serial compare equal.
    /// </summary>
    public enum CONNECTION_TYPE
    {
        CONN_UNKNOWN = 0,
        Serial = 1, SERIAL = 1, CONN_COM_PORT = 1,
        USB = 2, USB_CONNECTION = 2,
        UDP = 3, ETHERNET = 3,
        TCP = 4, TCP_CONNECTION = 4
    }

    public class ConnectionParams
    {
        public bool hasReceiveThread = true;
        public CONNECTION_TYPE connection_type = CONNECTION_TYPE.CONN_UNKNOWN;
    }

    public class ConnectionParamSerial : ConnectionParams
    {
        public string Port;
        public int baud = 115200;
    }

    public class ConnectionParamsUDP : ConnectionParams
    {
        public IPAddress ipAddress;
        public int port = 50000;
    }

    public class ConnectionParamsTCP : ConnectionParams
    {
        public IPAddress ipAddress;
        public int port = 5000;
    }
}
