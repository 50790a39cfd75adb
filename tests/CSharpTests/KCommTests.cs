/*
 * Runs KComm connections over TCP and UDP against the device StandInUnit runs on loopback ports.
 * Queries and settings are checked against unit.state, files sent in packets against unit.files,
 * and a loaded project file against the HTTP port. Each test opens its own connection and
 * disconnects at the end.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using KComm.Connections;
using KComm.Parameters;
using KComm.Protocols;
using kPacketRead;
using Xunit;

namespace CSharpTests
{
    /// <summary>KComm against the device stand-in, started on free loopback ports.</summary>
    public class KCommTests : StandInUnit
    {
        [Fact]
        public void Handshake_and_queries_are_answered_from_the_unit_state()
        {
            Connection c = Tcp();
            Assert.True(c.ping());
            Assert.Equal(unit.state["MODEL"], c.SendCommandWaitResponse("MODEL_NAME", true));
            Assert.Equal(unit.state["NAME"], c.SendCommandWaitResponse("UNIT_NAME", true));
            c.Disconnect();
        }

        [Fact]
        public void A_setting_changes_the_state_and_its_reply_is_raised()
        {
            Connection c = Udp();
            var raised = new List<string>();
            ((Protocol3000)c.protocol).dataReceived += (data, type, kid) => raised.Add(type + "=" + data[0] + "@" + kid);

            Assert.Equal("Hall", c.SendCommandWaitResponse("UNIT_NAME", new[] { "Hall" }, false));
            Assert.Equal("Hall", unit.state["NAME"]);
            Assert.Equal("Hall", c.SendCommandWaitResponse("UNIT_NAME", true));
            Assert.Contains("UNIT_NAME=Hall@1", raised);
            c.Disconnect();
        }

        [Fact]
        public void A_file_sent_in_packets_arrives_whole_with_its_crc_checked()
        {
            // 1000 bytes, each i*7 cut to a byte. The CRC from KCRC(0) goes into the #LDMF header,
            // so the unit can check the whole file once it has arrived.
            byte[] file = Enumerable.Range(0, 1000).Select(i => (byte)(i * 7)).ToArray();
            int crc = new KCRC(0).ComputeChecksum(file);
            Connection c = Udp();
            int last = 0;
            c.FilePacketWasSend += (current, total, error) => last = error == null ? current : -1;

            // The header gives the length, the CRC and 1, and the unit has to answer READY before
            // any file data is sent.
            Assert.EndsWith("READY", c.SendWaitResponse("#LDMF " + file.Length + "," + crc + ",1\r", "READY\r", 5));
            string reply = c.SendFileWaitResponse(file);

            Assert.Contains("LDMF", reply);
            Assert.Contains("OK", reply);
            Assert.Equal(file, unit.files["LDMF"]);
            Assert.Equal(8, last); // seven packets of 150, then one past the total
            c.Disconnect();
        }

        [Fact]
        public void The_last_loaded_project_file_is_served_over_http()
        {
            byte[] file = Enumerable.Range(0, 300).Select(i => (byte)i).ToArray();
            Connection c = Tcp();
            c.SendWaitResponse("#LOAD projectFile.kpr," + file.Length + "\r", "READY\r", 5);
            c.SendFileWaitResponse(file);

            // The file that #LOAD just stored has to come back byte for byte over HTTP on
            // httpPort.
            Assert.Equal(file, new WebClient().DownloadData("http://127.0.0.1:" + httpPort + "/projectFile.kpr"));
            c.Disconnect();
        }

        [Fact]
        public void Unknown_commands_bad_values_and_bad_crc_get_err()
        {
            Connection c = Tcp();
            // An unknown command gets ERR 002, and a part of 300 in an address gets ERR 003 while
            // NTIP keeps its value.
            Assert.Contains("ERR 002", c.SendWaitResponse("#NO-SUCH?\r"));
            Assert.Equal("ERR 003", c.SendCommandWaitResponse("NET_IP", new[] { "10.0.300.1" }, false));
            Assert.Equal("127.0.0.1", unit.state["NTIP"]);

            byte[] file = { 1, 2, 3, 4 };
            // XOR with 1 flips the lowest bit of the correct CRC, so the unit answers ERR 008 and
            // stores no LDMF file.
            c.SendWaitResponse("#LDMF 4," + (new KCRC(0).ComputeChecksum(file) ^ 1) + ",1\r", "READY\r", 5);
            Assert.Contains("ERR 008", c.SendFileWaitResponse(file));
            Assert.False(unit.files.ContainsKey("LDMF"));
            c.Disconnect();
        }
    }
}
