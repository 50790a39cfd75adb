/*
 * Drives the KCommDialogs connection dialog and device-details dialog by calling their private
 * handlers through reflection, against the device that StandInUnit serves on loopback ports. A
 * modal message or login box opened by a handler would block the test, so AnswerDialogs runs a
 * WinForms timer that records and closes such boxes while the handler runs. Dialog and Connect
 * fill in and press the connection dialog as a user would. The tests then check the dialog result,
 * the login type, the saved settings and the values held in unit.state.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using KComm.Connections;
using KComm.Parameters;
using KComm.Protocols;
using KCommDialogs;
using KMain;
using KMain.KControls;
using Xunit;

namespace CSharpTests
{
    /// <summary>002's connection and device-details dialogs against the device stand-in on free loopback ports.</summary>
    public class KCommDialogsTests : StandInUnit
    {
        /// <summary>
        /// GetMethod returns null for a name it does not find, so a misspelled handler fails here
        /// with a NullReferenceException. An exception thrown inside the handler comes out wrapped
        /// in a TargetInvocationException.
        /// </summary>
        static object Call(object o, string method, params object[] args)
        {
            return o.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(o, args);
        }

        /// <summary>Runs act while closing the modal dialogs it opens (logging in with password, if given); returns their texts.</summary>
        static List<string> AnswerDialogs(Action act, string password = null)
        {
            var texts = new List<string>();
            // A WinForms timer ticks on this thread's message loop, so it fires only while act is
            // pumping messages, as a modal ShowDialog does. Each 100 ms tick deals with every
            // modal form that is visible at that moment.
            var timer = new System.Windows.Forms.Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                // ToList takes a copy first, because closing a form removes it from
                // Application.OpenForms while the loop is still running. !InvokeRequired keeps
                // only the forms that belong to this thread.
                foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal && f.Visible && !f.InvokeRequired).ToList())
                {
                    texts.Add(f is MessageDialog ? ((MessageDialog)f).MessageText : f.Text);
                    // The login fills the first TextBox among the dialog's direct controls.
                    // Setting password to null afterwards means any later LogInDialog is closed
                    // instead of being answered again.
                    if (f is LogInDialog && password != null)
                    {
                        f.Controls.OfType<TextBox>().First().Text = password;
                        ((Button)f.AcceptButton).PerformClick();
                        password = null;
                    }
                    else f.Close();
                }
            };
            timer.Start();
            act();
            timer.Stop();
            return texts;
        }

        /// <summary>The dialog as the user fills it: UDP or TCP, 127.0.0.1 and the port.</summary>
        static ConnectionDlg Dialog(bool tcp, int port)
        {
            var dlg = new ConnectionDlg();
            dlg.enableConnectionType(true, true, true, true);
            // The click handler gets the radio button as its sender, as a real click would, so
            // whatever the dialog does on a change of type runs, not just a change to Checked.
            Call(dlg, "selectionChange_Click", tcp ? dlg.rbnEthernetTcp : dlg.rbnEthernetUdp, EventArgs.Empty);
            dlg.tb_udpAddress.EditText = "127.0.0.1";
            dlg.tb_udpPort.EditText = port.ToString();
            return dlg;
        }

        static void Connect(ConnectionDlg dlg)
        {
            Call(dlg, "btn_connect_Click", null, EventArgs.Empty);
        }

        [Fact]
        public void The_connection_dialog_connects_logs_in_checks_the_model_and_shows_the_saved_choice_next_time()
        {
            // With SECUR ON and the PASS ADMIN value typed in, the login box is expected to be the
            // only dialog shown, and the connection is expected to log in as admin.
            unit.state["SECUR"] = "ON";
            ConnectionDlg dlg = Dialog(false, udpPort);
            dlg.SetExpectModelName("SV-551");

            List<string> shown = AnswerDialogs(() => Connect(dlg), unit.state["PASS ADMIN"]);

            Assert.Equal(new[] { "Log In" }, shown);
            Assert.Equal(DialogResult.OK, dlg.DialogResult);
            Assert.True(dlg.securityActivated);
            Assert.Equal(Protocol.LOGIN.LOGIN_ADMIN, dlg.connect.protocol.loginType);
            dlg.connect.Disconnect();

            // Read back from the saved file, as the next run does.
            var settings = (ApplicationSettingsBase)typeof(ConnectionDlg).Assembly.GetType("KCommDialogs.Properties.Settings").GetProperty("Default").GetValue(null);
            settings.Reload();
            var next = new ConnectionDlg();
            Assert.True(next.rbnEthernetUdp.Checked);
            Assert.Equal("127.0.0.1", next.tb_udpAddress.EditText);
            Assert.Equal(udpPort.ToString(), next.tb_udpPort.EditText);

            // A TCP connection keeps the saved UDP port.
            unit.state["SECUR"] = "OFF";
            ConnectionDlg tcp = Dialog(true, tcpPort);
            AnswerDialogs(() => Connect(tcp));
            tcp.connect.Disconnect();
            // The port box held tcpPort for the TCP connection. Switching back to UDP has to bring
            // back udpPort, which shows that the TCP port did not overwrite the saved UDP one.
            Call(tcp, "selectionChange_Click", tcp.rbnEthernetUdp, EventArgs.Empty);
            Assert.Equal(udpPort.ToString(), tcp.tb_udpPort.EditText);
        }

        [Fact]
        public void The_connection_dialog_gives_its_own_error_for_no_answer_a_refused_login_and_another_model()
        {
            // Nothing is expected to answer on this port, so the dialog has to give its time-out
            // text and must not end with OK.
            ConnectionDlg silent = Dialog(false, FreePort());
            Assert.Contains("Connection time out", AnswerDialogs(() => Connect(silent)));
            Assert.NotEqual(DialogResult.OK, silent.DialogResult);

            unit.state["SECUR"] = "ON";
            // Security is on but no password is given, so AnswerDialogs closes the login box
            // unanswered. The test expects the security message, Cancel and no open connection.
            ConnectionDlg secured = Dialog(true, tcpPort);
            Assert.Contains("Security is activated on this device.", AnswerDialogs(() => Connect(secured)));
            Assert.Equal(DialogResult.Cancel, secured.DialogResult);
            Assert.False(secured.connect.isConnected());

            unit.state["SECUR"] = "OFF";
            ConnectionDlg other = Dialog(true, tcpPort);
            // The unit reports SV-551 while VS-88 is expected. DialogResult stays None, so the
            // dialog would stay open for another try.
            other.SetExpectModelName("VS-88");
            Assert.Contains("This program can't control the SV-551 device", AnswerDialogs(() => Connect(other)));
            Assert.Equal(DialogResult.None, other.DialogResult);

            // RFC over TCP connects without a UDP local port.
            ConnectionDlg rfc = Dialog(true, tcpPort);
            rfc.ProtocolName = ProtocolName.ProtocolRFC;
            AnswerDialogs(() => Connect(rfc));
            Assert.Equal(DialogResult.OK, rfc.DialogResult);
            rfc.connect.Disconnect();

            // A new baud list empties the baud box; DC9600 still goes out at 9600 on a port that is not there.
            var serial = new ConnectionDlg { ProtocolName = ProtocolName.ProtocolDC9600 };
            serial.enableConnectionType(false, true, false);
            serial.setBaudRatesList(new[] { "9600", "115200" });
            // This names a serial port that does not exist, so the test checks only the parameters
            // the connection was given, not a reply from a device.
            serial.cmbxSerialPort.Text = "ttyNONE";
            AnswerDialogs(() => Connect(serial));
            Assert.Equal(9600, ((ConnectionParamSerial)serial.connect.getConnectionParams()).baud);
        }

        [Fact]
        public void The_dialogs_refuse_ports_out_of_range_unlisted_baud_rates_and_malformed_addresses()
        {
            var dlg = new ConnectionDlg();
            // OldString is the value the box falls back to. 65536 is one past the largest port
            // number, so leaving the box restores 50000, while 65535 is kept.
            dlg.tb_udpPort.OldString = "50000";
            dlg.tb_udpPort.EditText = "65536";
            Call(dlg, "tb_udpPort_Leave", dlg.tb_udpPort, EventArgs.Empty);
            Assert.Equal("50000", dlg.tb_udpPort.EditText);
            dlg.tb_udpPort.EditText = "65535";
            Call(dlg, "tb_udpPort_Leave", dlg.tb_udpPort, EventArgs.Empty);
            Assert.Equal("65535", dlg.tb_udpPort.EditText);

            dlg.setBaudRatesList(new[] { "9600", "300" });
            dlg.cmbxSerialBaudRate.Text = "9600";
            // Enter sees 9600 and Leave sees 300, and 9600 comes back, even though 300 was passed
            // to setBaudRatesList.
            Call(dlg, "cmbxSerialBaudRate_Enter", dlg.cmbxSerialBaudRate, EventArgs.Empty);
            dlg.cmbxSerialBaudRate.Text = "300";
            Call(dlg, "cmbxSerialBaudRate_Leave", dlg.cmbxSerialBaudRate, EventArgs.Empty);
            Assert.Equal("9600", dlg.cmbxSerialBaudRate.Text);

            var details = new DeviceDetails();
            Func<string, string, object> check = (ip, type) => Call(details, "checkIPAddressValidity", ip, type);
            Assert.Equal("10.0.0.5", check("10.0.0.5", "IP Address"));
            Assert.Equal("224.0.0.0", check("224.0.0.0", "Mask"));
            Assert.Null(check("10.0.0", "IP Address"));
            Assert.Null(check("10.0.0.256", "Gateway"));
            Assert.Null(check("127.0.0.1", "IP Address"));
            Assert.Null(check("224.0.0.1", "Gateway"));
        }

        [Fact]
        public void Device_details_show_the_units_groups_and_Set_Value_writes_an_edited_value_back()
        {
            // The details dialog gets its own TCP connection, opened before SetConnection, and the
            // test closes that connection only after closing the dialog.
            var connection = new ConnectionTCP();
            connection.addConnectionParams(new ConnectionParamsTCP { ipAddress = IPAddress.Loopback, port = tcpPort });
            connection.Connect();
            var details = new DeviceDetails();
            details.SetConnection(connection);
            details.SetEditable(true);
            details.SetGroupIdsToPresent(new List<string> { "Unit Info", "Connectivity" });
            details.Show();
            // Each field is a KEdit whose Tag holds its DeviceDetail. The fields sit nested in
            // other controls, which is why All walks the whole control tree.
            Func<string, KEdit> edit = name => All(details).OfType<KEdit>().FirstOrDefault(e => ((DeviceDetail)e.Tag).Name == name);
            // The fields appear later, so messages are pumped up to 100 times 50 ms, about 5
            // seconds. The Mask field showing up is taken as the sign that loading is done.
            for (int i = 0; i < 100 && edit("Mask") == null; i++)
            {
                Application.DoEvents();
                Thread.Sleep(50);
            }
            Assert.Equal("SV-551", edit("Model").EditText);

            KEdit unitName = edit("Unit Name");
            unitName.EditText = "Hall";
            // The click runs inside AnswerDialogs so the confirmation box is recorded and closed.
            // The value is then read back from the unit over the same connection.
            Assert.Contains("Change set successfully.", AnswerDialogs(((Button)SetButton(unitName)).PerformClick));
            Assert.Equal("Hall", connection.SendCommandWaitResponse("UNIT_NAME", true));

            KEdit gateway = edit("Gateway");
            // "10.0.0" has only three parts, so it is refused and NTGT in the unit stays at
            // 127.0.0.1.
            gateway.EditText = "10.0.0";
            Assert.Contains("Illegal Gateway Address.", AnswerDialogs(((Button)SetButton(gateway)).PerformClick));
            Assert.Equal("127.0.0.1", unit.state["NTGT"]);
            details.Close();
            connection.Disconnect();
        }

        static Control SetButton(KEdit edit)
        {
            // GetNextControl with forward set to true gives the next control in tab order within
            // the parent, so this relies on the Set button coming right after its KEdit.
            return edit.Parent.GetNextControl(edit, true);
        }

        static IEnumerable<Control> All(Control c)
        {
            // Depth first: each control comes before its children, and the control passed in is
            // not itself included.
            return c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));
        }
    }
}
