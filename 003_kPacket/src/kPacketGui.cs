/*
 * Builds a packet from a list of files, a space-separated model list, a version and an output
 * name, all held in packetCreator's shared fields. Loading a script copies those fields into the
 * window's controls. Saving a script or creating a packet goes the other way: setPacket first
 * rebuilds every packetCreator array and value from the controls, then SaveScript, or CreateXml
 * followed by createZipFile, works from them. The two file dialogs are shared between handlers, so
 * each handler sets the filter, and for opening the multiselect flag, before it shows one.
 */
using System;
using System.Windows.Forms;
using System.Drawing;

using KMain;
using KMain.KControls;
using kPacketRead;
using System.IO;

namespace kPacket
{
    /// <summary>
    /// Main window: the same job as a script on the console. Files, models, version and output
    /// are taken from a loaded script or picked here, then handed to packetCreator.
    /// </summary>
    public class kPacketGui : KForm
    {
        /// <summary>
        /// InitializeComponent never assigns this, so Dispose skips it while it stays null.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private KBorder kBorder1;
        private ListBox lb_files;
        private Label label1;
        private Label label2;
        private Label label3;
        private Label label4;
        private KEdit ed_model;
        private KEdit ed_version;
        private KEdit ed_output;
        private KButton btn_load;
        private KButton btn_add;
        private KButton btn_models;
        private KButton btn_output;
        private KButton btn_save;
        private KButton btn_create;
        private OpenFileDialog openFileDialog1;
        private SaveFileDialog saveFileDialog1;

        public kPacketGui()
        {
            InitializeComponent();
            this.Text = KStyle.K_PORGRAM_NAME;
        }

        private void btn_load_Click(object sender, EventArgs e)
        {
            // Cleared so the dialog does not preselect the last file chosen; Multiselect is reset
            // because btn_add leaves it true.
            openFileDialog1.FileName = "";
            openFileDialog1.Filter = "Telvilor Packet Script(.xml)|*.xml|All Files (*.*)|*.*";
            openFileDialog1.Multiselect = false;

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // When the script is rejected, the list and fields keep whatever they showed
                // before.
                if (packetCreator.loadScript(openFileDialog1.FileName))
                {
                    // loadScript leaves single quotes on some names, as on the console
                    lb_files.Items.Clear();
                    foreach (string file in packetCreator.files)
                    {
                        lb_files.Items.Add(file.Replace("'", ""));
                    }
                    // Joined with single spaces, the separator btn_models and setPacket split on:
                    // {"A","B"} becomes "A B".
                    ed_model.EditText = String.Join(" ", packetCreator.modelList);
                    ed_version.EditText = packetCreator.version;
                    ed_output.EditText = packetCreator.outputFile;
                }
                else
                {
                    MessageBox.Show("Invalid script file.");
                }
            }
        }

        private void btn_add_Click(object sender, EventArgs e)
        {
            openFileDialog1.FileName = "";
            openFileDialog1.Filter = "All Files (*.*)|*.*";
            openFileDialog1.Multiselect = true;

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // Appended without a duplicate check; setPacket copies every entry, so a file
                // added twice is packed twice.
                lb_files.Items.AddRange(openFileDialog1.FileNames);
            }
        }

        /// <summary>
        /// Double-clicking a file removes it from the packet.
        /// </summary>
        private void lb_files_DoubleClick(object sender, EventArgs e)
        {
            // SelectedIndex is -1 when nothing is selected, as on a double click in an empty list.
            if (lb_files.SelectedIndex >= 0)
            {
                lb_files.Items.RemoveAt(lb_files.SelectedIndex);
            }
        }

        private void btn_models_Click(object sender, EventArgs e)
        {
            ModelList modelList = new ModelList();
            // Split(' ') on an empty field gives one empty string, and "A  B" gives an empty entry
            // between the two; each is passed to addModel as is.
            foreach (string model in ed_model.EditText.Split(' '))
            {
                modelList.addModel(model);
            }
            if (modelList.ShowDialog() == DialogResult.OK)
            {
                ed_model.EditText = modelList.getModelListString();
            }
        }

        private void btn_output_Click(object sender, EventArgs e)
        {
            saveFileDialog1.FileName = "";
            saveFileDialog1.Filter = "Telvilor Packet(.kpt)|*.kpt|All Files (*.*)|*.*";

            if (saveFileDialog1.ShowDialog() == DialogResult.OK)
            {
                ed_output.EditText = saveFileDialog1.FileName;
            }
        }

        private void btn_save_Click(object sender, EventArgs e)
        {
            saveFileDialog1.FileName = "";
            saveFileDialog1.Filter = "Telvilor Packet Script(.xml)|*.xml|All Files (*.*)|*.*";

            if (saveFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // setPacket runs only after the user confirms, so cancelling leaves packetCreator
                // untouched.
                setPacket();
                packetCreator.SaveScript(saveFileDialog1.FileName);
            }
        }

        private void btn_create_Click(object sender, EventArgs e)
        {
            // Must come first, or CreateXml and createZipFile would use values from an earlier
            // loaded script instead of the window's current ones.
            setPacket();
            packetCreator.CreateXml();
            if (packetCreator.createZipFile())
            {
                MessageBox.Show("File '" + packetCreator.fileName + "' was created");
            }
            else
            {
                MessageBox.Show("The script file is not correct, or parameters are missing.");
            }
            // Runs after both outcomes and is relative to the current directory; File.Delete
            // raises no error when the file is absent.
            File.Delete("info.xml");
        }

        /// <summary>
        /// Fills packetCreator from the window the way Program does from a script: the parallel
        /// file arrays with type, bare name, CRC and size, then models, version and output.
        /// </summary>
        private void setPacket()
        {
            // All five arrays get this length, and index x refers to the same file in each; an
            // empty list gives zero-length arrays.
            int i = lb_files.Items.Count;
            packetCreator.files = new string[i];
            packetCreator.xmlfiles = new string[i];
            packetCreator.types = new string[i];
            packetCreator.crcs = new string[i];
            packetCreator.sizes = new string[i];
            for (int x = 0; x < i; x++)
            {
                packetCreator.files[x] = lb_files.Items[x].ToString();
                packetCreator.types[x] = kPacketReader.getFileType(packetCreator.files[x]);
                // Keeps only the bare name, so "C:\fw\main.bin" becomes "main.bin", while files
                // keeps the full path for reading.
                packetCreator.xmlfiles[x] = Path.GetFileName(packetCreator.files[x]);
                long fileSize = 0;
                // getFileCrc returns the CRC text and sets fileSize through the ref argument; the
                // size is then stored as decimal text, 1024 becoming "1024".
                packetCreator.crcs[x] = packetCreator.getFileCrc(packetCreator.files[x], ref fileSize);
                packetCreator.sizes[x] = fileSize + "";
            }
            packetCreator.isList = true;
            packetCreator.modelList = ed_model.EditText.Split(' ');
            // Split always returns at least one element, so index 0 exists even for an empty
            // field, which yields "".
            packetCreator.modelName = packetCreator.modelList[0];
            packetCreator.version = ed_version.EditText;
            packetCreator.outputFile = ed_output.EditText;
            // Path.Combine returns the second path unchanged when it is rooted. A full path from
            // Browse such as "D:\out\p.kpt" stays as it is, while a typed "p.kpt" lands in
            // outputDir.
            packetCreator.fileName = Path.Combine(packetCreator.outputDir, packetCreator.outputFile);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.kBorder1 = new KBorder();
            this.lb_files = new ListBox();
            this.label1 = new Label();
            this.label2 = new Label();
            this.label3 = new Label();
            this.label4 = new Label();
            this.ed_model = new KEdit();
            this.ed_version = new KEdit();
            this.ed_output = new KEdit();
            this.btn_load = new KButton();
            this.btn_add = new KButton();
            this.btn_models = new KButton();
            this.btn_output = new KButton();
            this.btn_save = new KButton();
            this.btn_create = new KButton();
            this.openFileDialog1 = new OpenFileDialog();
            this.saveFileDialog1 = new SaveFileDialog();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.BackColor = Color.White;
            this.label1.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(177)));
            this.label1.Location = new Point(12, 42);
            this.label1.Name = "label1";
            this.label1.Text = "Files (double click to remove)";
            // 
            // kBorder1
            // 
            this.kBorder1.Location = new Point(15, 60);
            this.kBorder1.Name = "kBorder1";
            this.kBorder1.Size = new Size(400, 150);
            // 
            // lb_files
            // 
            this.lb_files.BorderStyle = BorderStyle.None;
            this.lb_files.FormattingEnabled = true;
            this.lb_files.Location = new Point(24, 69);
            this.lb_files.Name = "lb_files";
            this.lb_files.Size = new Size(382, 132);
            this.lb_files.DoubleClick += new EventHandler(this.lb_files_DoubleClick);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.BackColor = Color.White;
            this.label2.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(177)));
            this.label2.Location = new Point(12, 222);
            this.label2.Name = "label2";
            this.label2.Text = "Models";
            // 
            // ed_model
            // 
            this.ed_model.ControlEnable = true;
            this.ed_model.EditText = "";
            this.ed_model.Location = new Point(15, 240);
            this.ed_model.Name = "ed_model";
            this.ed_model.Size = new Size(400, 23);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.BackColor = Color.White;
            this.label3.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(177)));
            this.label3.Location = new Point(12, 272);
            this.label3.Name = "label3";
            this.label3.Text = "Version";
            // 
            // ed_version
            // 
            this.ed_version.ControlEnable = true;
            this.ed_version.EditText = "";
            this.ed_version.Location = new Point(15, 290);
            this.ed_version.Name = "ed_version";
            this.ed_version.Size = new Size(400, 23);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.BackColor = Color.White;
            this.label4.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(177)));
            this.label4.Location = new Point(12, 322);
            this.label4.Name = "label4";
            this.label4.Text = "Output File (.kpt)";
            // 
            // ed_output
            // 
            this.ed_output.ControlEnable = true;
            this.ed_output.EditText = "";
            this.ed_output.Location = new Point(15, 340);
            this.ed_output.Name = "ed_output";
            this.ed_output.Size = new Size(400, 23);
            // 
            // buttons
            // 
            setButton(this.btn_load, "btn_load", "Load Script", new Point(430, 60), this.btn_load_Click);
            setButton(this.btn_add, "btn_add", "Add Files", new Point(430, 89), this.btn_add_Click);
            setButton(this.btn_save, "btn_save", "Save Script", new Point(430, 118), this.btn_save_Click);
            setButton(this.btn_models, "btn_models", "Model List", new Point(430, 240), this.btn_models_Click);
            setButton(this.btn_output, "btn_output", "Browse", new Point(430, 340), this.btn_output_Click);
            setButton(this.btn_create, "btn_create", "Create KPT", new Point(430, 384), this.btn_create_Click);
            // 
            // kPacketGui
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(525, 420);
            foreach (Control control in new Control[] { this.kBorder1, this.lb_files, this.label1, this.label2, this.label3, this.label4,
                this.ed_model, this.ed_version, this.ed_output, this.btn_load, this.btn_add, this.btn_save, this.btn_models, this.btn_output, this.btn_create })
            {
                // in front of the window's own controls, as in ModelList
                this.Controls.Add(control);
                this.Controls.SetChildIndex(control, 0);
            }
            this.Name = "kPacketGui";
            this.Resizable = false;
            this.ShowBackImage = false;
            this.ShowMaximize = false;
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// Gives all six buttons the same look and a 75×23 size. Each call adds the handler, so
        /// calling it twice for one button would fire its click twice.
        /// </summary>
        private void setButton(KButton button, string name, string text, Point location, EventHandler click)
        {
            button.ActualColor = Color.FromArgb(148, 149, 153);
            button.BackColor = Color.White;
            button.ButtonBorderColor = Color.White;
            button.ButtonEnabled = true;
            button.ButtonText = text;
            button.Location = location;
            button.Name = name;
            button.Size = new Size(75, 23);
            button.Click += click;
        }
    }
}
