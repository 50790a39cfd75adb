/*
 * A base class for test classes that need a unit on the network. Each instance takes free loopback
 * ports, starts a Device.Unit on them, and stops it in Dispose. xUnit calls Dispose after every
 * test, so each test gets a fresh unit. Tcp and Udp return KComm connections that are already
 * connected to that unit.
 */
using System;
using System.Net;
using System.Net.Sockets;
using KComm.Connections;
using KComm.Parameters;
using KComm.Protocols;

namespace CSharpTests
{
    /// <summary>The device stand-in on free loopback ports, and KComm links to it, for the test classes that talk to a unit.</summary>
    public abstract class StandInUnit : IDisposable
    {
        /// <summary>
        /// Each port is taken separately, so the three differ while their listeners are briefly
        /// open.
        /// </summary>
        protected readonly int tcpPort = FreePort(), udpPort = FreePort(), httpPort = FreePort();
        protected readonly Device.Unit unit;

        protected StandInUnit()
        {
            unit = new Device.Unit(tcpPort, udpPort, httpPort);
        }

        public void Dispose()
        {
            unit.Stop();
        }

        protected static int FreePort()
        {
            // Port 0 lets the operating system pick an unused port. The listener is stopped at
            // once so the unit can bind that port.
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        protected Connection Tcp()
        {
            var c = new ConnectionTCP();
            // The connection type is set in the params as well as by the class.
            c.addConnectionParams(new ConnectionParamsTCP { ipAddress = IPAddress.Loopback, port = tcpPort, connection_type = CONNECTION_TYPE.TCP });
            // Connect is called before returning, so callers get a live link.
            c.Connect();
            return c;
        }

        protected Connection Udp()
        {
            var c = new ConnectionUDP();
            c.addConnectionParams(new ConnectionParamsUDP { ipAddress = IPAddress.Loopback, port = udpPort, connection_type = CONNECTION_TYPE.UDP });
            c.Connect();
            return c;
        }
    }
}
