/*
 * Integration tests for kUpload against Device.Unit, which is started per test by the StandInUnit
 * base class and exposes its stored files and settings as dictionaries. Upload drives the
 * KUploadBase engine on the test thread and collects its events. The UI tests create the controls
 * and the main window on this thread, then use WaitFor to pump messages until replies arrive from
 * the connection's threads. AnswerDialogs closes the modal dialogs those calls raise and returns
 * their texts. Private fields and handlers of the forms are reached through reflection, because
 * the tests call them without clicking.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using Ionic.Zip;
using KComm.Connections;
using KComm.Parameters;
using KComm.Protocols;
using KMain;
using KMain.KControls;
using kUpload;
using Xunit;
using Engine = KUploadBase.KUploadBase;

namespace CSharpTests
{
    /// <summary>kUpload's jobs against the device stand-in, started on free loopback ports.</summary>
    public class KUploadTests : StandInUnit
    {
        /// <summary>
        /// Each test gets its own folder, because xUnit builds a new instance of the class for
        /// every test.
        /// </summary>
        readonly string dir = Path.Combine(Path.GetTempPath(), "kupload_" + Path.GetRandomFileName());

        public KUploadTests()
        {
            Directory.CreateDirectory(dir);
        }

        static T Field<T>(object o, string name)
        {
            // Only non-public instance fields are searched. A wrong name yields a null FieldInfo
            // and a NullReferenceException here.
            return (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);
        }

        static void Call(object o, string method, params object[] args)
        {
            // The handlers are invoked with null sender and empty args, as a click would pass
            // them.
            o.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(o, args);
        }

        /// <summary>Pumps the UI until done holds (replies and upload events arrive on other threads).</summary>
        static void WaitFor(Func<bool> done)
        {
            // After 30 seconds the loop gives up and the final assert reports the timeout as a
            // failure.
            DateTime end = DateTime.Now.AddSeconds(30);
            while (!done() && DateTime.Now < end)
            {
                // DoEvents runs the Invoke calls queued by other threads, so controls and event
                // lists update while the test waits.
                Application.DoEvents();
                Thread.Sleep(20);
            }
            Assert.True(done());
        }

        /// <summary>Runs act while closing the modal dialogs it opens; returns their texts.</summary>
        static List<string> AnswerDialogs(Action act)
        {
            var texts = new List<string>();
            // The timer ticks inside the modal loop that act starts, because it belongs to this
            // thread.
            var timer = new System.Windows.Forms.Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                // The list is copied first because closing a form changes Application.OpenForms
                // during the loop. Forms owned by other threads are skipped, since they cannot be
                // closed from here.
                foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal && f.Visible && !f.InvokeRequired).ToList())
                {
                    // For a MessageDialog the message body is recorded; for any other form, its
                    // title.
                    texts.Add(f is MessageDialog ? ((MessageDialog)f).MessageText : f.Text);
                    f.Close();
                }
            };
            timer.Start();
            act();
            timer.Stop();
            return texts;
        }

        /// <summary>A package as kPacket writes it: info.xml (models, format flag, files) and the files.</summary>
        string Package(string model, params string[] files)
        {
            string kpt = Path.Combine(dir, model + ".kpt");
            using (var zip = new ZipFile())
            {
                zip.Password = "123";
                // The package names one model, which the upload compares with the connected model,
                // and asks for formatting. A packet size of 150 is set.
                var xml = new StringBuilder("<Telvilor><Model name='" + model + "'/><PacketSize name='150'/><FSFormat name='yes'/><FileList>");
                foreach (string f in files)
                {
                    xml.Append("<File name='" + Path.GetFileName(f) + "' type='" + kPacketRead.kPacketReader.getFileType(f) + "'/>");
                    // An empty directory path puts each file at the zip root, under the same name
                    // as in info.xml.
                    zip.AddFile(f, "");
                }
                zip.AddEntry("info.xml", xml.Append("</FileList></Telvilor>").ToString());
                zip.Save(kpt);
            }
            return kpt;
        }

        string NewFile(string name, int size)
        {
            string path = Path.Combine(dir, name);
            var data = new byte[size];
            // The size is used as the seed, so a file of a given size always gets the same bytes.
            new Random(size).NextBytes(data);
            File.WriteAllBytes(path, data);
            return path;
        }

        /// <summary>Runs an upload on this thread and returns its events.</summary>
        static List<KeyValuePair<Engine.EVENT_STATUS, string>> Upload(Connection c, string file, string model, int knetId = 0)
        {
            var events = new List<KeyValuePair<Engine.EVENT_STATUS, string>>();
            // The K-NET mode is enabled only for a positive id. The default of 0 uploads to the
            // directly connected unit.
            var engine = new Engine { FileName = file, connectedModelName = model, knetDependent = knetId > 0, knetId = knetId };
            engine.SetConnection(c);
            engine.e_eventHasOcurred += (s, m) => events.Add(new KeyValuePair<Engine.EVENT_STATUS, string>(s, m));
            // Upload runs to the end on this thread, so every event is in the list when it
            // returns.
            engine.Upload();
            return events;
        }

        [Fact]
        public void A_package_is_formatted_in_loaded_file_by_file_with_progress_and_ends_asking_for_a_reset()
        {
            // A file already on the unit shows whether formatting has erased it.
            unit.files["old.txt"] = new byte[1];
            string fw = NewFile("SV_551_v1.21.kfw", 700), web = NewFile("web.mf", 400), ini = NewFile("port_def.ini", 90);

            var events = Upload(Tcp(), Package("SV-551", fw, web, ini), "SV-551");

            Assert.Equal(Engine.EVENT_STATUS.PROCCESS_OK, events.Last().Key);
            Assert.Contains(events, e => e.Key == Engine.EVENT_STATUS.FORMATING_FINISHED);
            // The progress maximum is reported once, before the file steps.
            Assert.Equal("5", events.First(e => e.Key == Engine.EVENT_STATUS.PROGRESS_BAR_MAX).Value);
            // The last of the three files reports step 3 of 3.
            Assert.Contains(events, e => e.Key == Engine.EVENT_STATUS.PROGRESS && e.Value == "Progress (3/3)");
            Assert.False(unit.files.ContainsKey("old.txt"));
            Assert.False(unit.files.ContainsKey("LDFW"));   // applied by UPGRADE
            Assert.Equal(File.ReadAllBytes(web), unit.files["LDMF"]);
            // Files outside the special types keep their own names on the unit.
            Assert.Equal(File.ReadAllBytes(ini), unit.files["port_def.ini"]);
        }

        [Fact]
        public void The_basic_control_uploads_the_file_given_by_SetFile_resets_the_unit_and_reports_finished()
        {
            Connection c = Tcp();
            var control = new KUpdateControlBasic();
            // Reading Handle creates the window handle, so the control can marshal events from the
            // upload thread back to this one.
            IntPtr handle = control.Handle;
            var reported = new List<KUpdateControlBasic.EVENT_STATUS>();
            control.e_eventHasOcurred += (s, m) => reported.Add(s);
            control.KnetIDEnabled = true;
            control.KnetID = 1;
            control.SetFile(NewFile("SV_551_v1.22.kfw", 300));
            control.SetConnection(c);
            control.initUpload();

            // The FINISHED event arrives through the message pump, so the wait has to run
            // DoEvents.
            WaitFor(() => reported.Count > 0);
            Assert.Equal(KUpdateControlBasic.EVENT_STATUS.FINISHED, Assert.Single(reported));
            Assert.False(c.isConnected());   // RESET sent, then the link closed
        }

        [Fact]
        public void The_main_window_shows_the_unit_saves_changed_settings_reads_them_back_on_cancel_and_refuses_a_bad_port()
        {
            kUploadMain form = null;
            // The constructor shows a splash dialog, which AnswerDialogs closes.
            AnswerDialogs(() => form = new kUploadMain());   // the splash
            Connection c = Tcp();
            // The connection is placed in the window's private field, and replies are wired to its
            // private handler, so the window can be tested without its connect menu.
            typeof(kUploadMain).GetField("currentConnection", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, c);
            ((Protocol3000)c.protocol).dataReceived += (Protocol3000.dataReceivedHandler)Delegate.CreateDelegate(typeof(Protocol3000.dataReceivedHandler), form, "p3k_dataReceived");
            form.enableControls(true);
            KEdit name = Field<KEdit>(form, "ed_unitname"), udp = Field<KEdit>(form, "ed_udp_local");

            form.getUnitInfo();
            // The UDP port is waited on as the sign that the replies have filled the fields. The
            // following asserts rely on the rest having arrived by then.
            WaitFor(() => udp.EditText == "50000");
            Assert.Equal("Room-1", name.EditText);
            Assert.Equal("SV-551", Field<KEdit>(form, "ed_unitmodel").EditText);
            Assert.Equal("255.0.0.0", Field<KEditIp>(form, "ed_netmask").EditText);
            // The unit's same-CRC reply belongs to the upload, not to the window's handler.
            string web = NewFile("web.mf", 400);
            // The first upload stores web.mf. The second, with the same content, gets the unit's
            // same-CRC refusal.
            Upload(c, web, "SV-551");
            Assert.Equal("Same CRC", Upload(c, web, "SV-551").Last().Value);

            name.EditText = "Hall-2";
            // The flag is set by hand because an EditText assignment does not mark the field.
            name.TextWasChanged = true;
            Call(form, "btn_save_Click", null, EventArgs.Empty);
            WaitFor(() => unit.state["NAME"] == "Hall-2");

            name.EditText = "Junk";
            // This handler reloads the values from the unit, so the unsaved "Junk" goes back to
            // the stored name.
            Call(form, "kButton1_Click", null, EventArgs.Empty);
            WaitFor(() => name.EditText == "Hall-2");

            // 70000 is above the 65535 limit for a port.
            udp.EditText = "70000";
            udp.TextWasChanged = true;
            name.EditText = "Other";
            KEdit kid = Field<KEdit>(form, "ed_kid");
            kid.EditText = "150";
            kid.TextWasChanged = true;
            // One invalid field stops the whole save. The asserts below show that no command
            // reached the unit.
            Assert.Contains("Invald UDP local port", string.Join("", AnswerDialogs(() => Call(form, "btn_save_Click", null, EventArgs.Empty))));
            // The pause gives any command sent by mistake time to reach the unit before its state
            // is read.
            Thread.Sleep(300);
            Assert.Equal("Hall-2", unit.state["NAME"]);
            Assert.Equal("50000", unit.state["ETHP UDP"]);
            Assert.Equal("1", unit.state["MACH-NUM"]);

            // An upload closes the link; the next command reports it and the window is no longer connected.
            Field<ToolStripMenuItem>(form, "connectToolStripMenuItem").Text = "Disconnect";
            c.ConnectionError += (Connection.ConnectionErrorHandler)Delegate.CreateDelegate(typeof(Connection.ConnectionErrorHandler), form, "currentConnection_ConnectionError");
            c.Disconnect();
            // After the link has been closed, refreshing raises the connection error. The window
            // shows the message and switches its label.
            Assert.Contains("Device is not responding\r\nTry to reconnect the device", AnswerDialogs(() => Call(form, "kButton1_Click", null, EventArgs.Empty)));
            Assert.Equal("Not connected", Field<Label>(form, "lb_connection").Text);
        }

        [Fact]
        public void An_upload_stops_for_another_model_for_a_file_the_unit_holds_and_for_a_unit_that_never_says_READY()
        {
            // A fresh control has no connected model, so the click stops before any upload.
            Assert.Contains("Model is not supported", AnswerDialogs(() => Call(new KUpdateControlBase(), "btn_upload_Click", null, EventArgs.Empty)));
            Connection c = Tcp();
            var other = Upload(c, Package("VS-88", NewFile("a.ini", 10)), "SV-551");
            // A package built for another model ends with a single error event and sends nothing.
            Assert.Equal(Engine.EVENT_STATUS.PROCCESS_ERROR_UNKNOWN, Assert.Single(other).Key);
            string web = NewFile("web.mf", 400);
            Upload(c, web, "SV-551");
            Assert.Equal(new KeyValuePair<Engine.EVENT_STATUS, string>(Engine.EVENT_STATUS.PROCCESS_ERROR_UNKNOWN, "Same CRC"), Upload(c, web, "SV-551").Last());

            // K-NET id 7 is not this unit: it stays silent until it goes away.
            new Thread(() => { Thread.Sleep(1000); unit.Stop(); }).Start();
            var silent = Upload(c, NewFile("SV_551.kfw", 10), "SV-551", 7);
            Assert.Equal(new KeyValuePair<Engine.EVENT_STATUS, string>(Engine.EVENT_STATUS.PROCCESS_ERROR_UNKNOWN, "Unit is not responding"), silent.Last());
        }
    }
}
