/*
 * Dialog for editing a list of model names. Entries come from the edit box, from addModel, or from
 * a text file with one name per line, and they live only in the list box until OK copies them into
 * modelList. A name containing a space is rejected on each of these paths in, which keeps the
 * space-joined result of getModelListString splittable back into the same entries. Double-clicking
 * moves an entry back into the edit box for changing or deleting. Save writes the entries in the
 * same one-per-line format that Open reads.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;

using KMain;
using KMain.KControls;
using System.IO;

namespace kPacket
{
    public class ModelList: KForm
    {
        /// <summary>
        /// Null until OK is pressed; then it holds the list box entries in display order. Cancel
        /// does not change it.
        /// </summary>
        public string[] modelList;

        private System.ComponentModel.IContainer components = null;
        private KBorder kBorder1;
        private Label label1;
        private KButton btn_open;
        private KButton btn_save;
        private KButton btn_cancel;
        private KButton btn_ok;
        private KEdit ed_model;
        private KButton btn_add;
        private ListBox lb_modelList;
        private Label label2;
        private Label label3;
        private OpenFileDialog openFileDialog1;
        private SaveFileDialog saveFileDialog1;

        public ModelList()
        {
            InitializeComponent();
        }

        private void btn_add_Click(object sender, EventArgs e)
        {
            string value = ed_model.EditText;
            // Empty text is also ignored, and the box is cleared either way, so a rejected name
            // such as "a b" is lost rather than left for correction.
            if (value != "" && value.IndexOf(' ') < 0)
            {
                lb_modelList.Items.Add(value);
            }
            ed_model.EditText = "";
        }

        private void lb_modelList_DoubleClick(object sender, EventArgs e)
        {
            // SelectedIndex is -1 when nothing is selected. After editing, re-adding the entry
            // puts it at the end of the list, not back in its old position.
            int i = lb_modelList.SelectedIndex;
            if (i >= 0)
            {
                string value = lb_modelList.Items[i].ToString();
                ed_model.EditText = value;
                lb_modelList.Items.RemoveAt(i);
            }
        }

        public void addModel(string model)
        {
            if (model != "" && model.IndexOf(' ') < 0)
            {
                lb_modelList.Items.Add(model);
            }
        }

        private void btn_ok_Click(object sender, EventArgs e)
        {
            modelList = new string[lb_modelList.Items.Count];
            for (int i = 0; i < lb_modelList.Items.Count; i++)
            {
                modelList[i] = lb_modelList.Items[i].ToString();
            }
            // Setting DialogResult closes a form shown with ShowDialog, so the caller can then
            // read modelList.
            this.DialogResult = DialogResult.OK;
        }

        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;

        }

        private void btn_open_Click(object sender, EventArgs e)
        {
            openFileDialog1.FileName = "";
            openFileDialog1.Filter = "Telvilor Model List(.lst)|*.lst|All Files (*.*)|*.*";
            openFileDialog1.FilterIndex = 1;

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // The current entries are replaced, not merged. Empty lines pass the space check
                // and are kept as blank entries.
                lb_modelList.Items.Clear();
                string path = openFileDialog1.FileName;
                string line;

                StreamReader sr = new StreamReader(path);
                while ((line = sr.ReadLine()) != null)
                {
                    if (line.IndexOf(' ') < 0)
                    {
                        lb_modelList.Items.Add(line);
                    }
                }
                sr.Close();

            }
        }

        private void btn_save_Click(object sender, EventArgs e)
        {
            if (saveFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // Case is ignored, and ".lst" anywhere in the path counts, so "a.lst.txt"
                // is saved without an extra extension.
                string file = saveFileDialog1.FileName;                
                if (!file.ToLower().Contains(".lst"))
                {
                    file = file + ".lst";
                }

                StreamWriter sw = new StreamWriter(file);
                for (int i = 0; i < lb_modelList.Items.Count; i++)
                {
                    sw.WriteLine(lb_modelList.Items[i].ToString());
                }
                sw.Close();
            }
        }

        public string getModelListString()
        {
            // For entries "A", "B" and "C" the result is "A B C"; with no entries it is the empty
            // string.
            string listString = "";
            for (int i = 0; i < lb_modelList.Items.Count; i++)
            {
                listString += lb_modelList.Items[i].ToString();
                if (i < lb_modelList.Items.Count - 1)
                {
                    listString += " ";
                }
            }

            return listString;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The SetChildIndex calls move lb_modelList ahead of kBorder1 in the z-order, so the list,
        /// which lies inside the border's bounds, is drawn over it.
        /// </summary>
        private void InitializeComponent()
        {
            this.kBorder1 = new KBorder();
            this.label1 = new Label();
            this.btn_open = new KButton();
            this.btn_save = new KButton();
            this.btn_cancel = new KButton();
            this.btn_ok = new KButton();
            this.ed_model = new KEdit();
            this.btn_add = new KButton();
            this.lb_modelList = new ListBox();
            this.label2 = new Label();
            this.label3 = new Label();
            this.openFileDialog1 = new OpenFileDialog();
            this.saveFileDialog1 = new SaveFileDialog();
            this.SuspendLayout();
            // 
            // kBorder1
            // 
            this.kBorder1.Location = new Point(15, 114);
            this.kBorder1.Name = "kBorder1";
            this.kBorder1.Size = new Size(218, 202);
            this.kBorder1.TabIndex = 12;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.BackColor = Color.White;
            this.label1.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(177)));
            this.label1.Location = new Point(12, 96);
            this.label1.Name = "label1";
            this.label1.Size = new Size(74, 15);
            this.label1.TabIndex = 13;
            this.label1.Text = "Model List";
            // 
            // btn_open
            // 
            this.btn_open.ActualColor = Color.FromArgb(148, 149, 153);
            this.btn_open.BackColor = Color.White;
            this.btn_open.ButtonBorderColor = Color.White;
            this.btn_open.ButtonEnabled = true;
            this.btn_open.ButtonText = "Open List";
            this.btn_open.Location = new Point(247, 114);
            this.btn_open.Name = "btn_open";
            this.btn_open.Size = new Size(75, 23);
            this.btn_open.TabIndex = 14;
            this.btn_open.Click += new EventHandler(this.btn_open_Click);
            // 
            // btn_save
            // 
            this.btn_save.ActualColor = Color.FromArgb(148, 149, 153);
            this.btn_save.BackColor = Color.White;
            this.btn_save.ButtonBorderColor = Color.White;
            this.btn_save.ButtonEnabled = true;
            this.btn_save.ButtonText = "Save List";
            this.btn_save.Location = new Point(247, 143);
            this.btn_save.Name = "btn_save";
            this.btn_save.Size = new Size(75, 23);
            this.btn_save.TabIndex = 15;
            this.btn_save.Click += new EventHandler(this.btn_save_Click);
            // 
            // btn_cancel
            // 
            this.btn_cancel.ActualColor = Color.FromArgb(148, 149, 153);
            this.btn_cancel.BackColor = Color.White;
            this.btn_cancel.ButtonBorderColor = Color.White;
            this.btn_cancel.ButtonEnabled = true;
            this.btn_cancel.ButtonText = "Cancel";
            this.btn_cancel.Location = new Point(247, 346);
            this.btn_cancel.Name = "btn_cancel";
            this.btn_cancel.Size = new Size(75, 23);
            this.btn_cancel.TabIndex = 16;
            this.btn_cancel.Click += new EventHandler(this.btn_cancel_Click);
            // 
            // btn_ok
            // 
            this.btn_ok.ActualColor = Color.FromArgb(148, 149, 153);
            this.btn_ok.BackColor = Color.White;
            this.btn_ok.ButtonBorderColor = Color.White;
            this.btn_ok.ButtonEnabled = true;
            this.btn_ok.ButtonText = "OK";
            this.btn_ok.Location = new Point(155, 346);
            this.btn_ok.Name = "btn_ok";
            this.btn_ok.Size = new Size(75, 23);
            this.btn_ok.TabIndex = 17;
            this.btn_ok.Click += new EventHandler(this.btn_ok_Click);
            // 
            // ed_model
            // 
            this.ed_model.ControlEnable = true;
            this.ed_model.EditText = "";
            this.ed_model.Location = new Point(15, 60);
            this.ed_model.MarkOnEdit = false;
            this.ed_model.MultiLine = false;
            this.ed_model.Name = "ed_model";
            this.ed_model.NumericOnly = false;
            this.ed_model.Size = new Size(218, 23);
            this.ed_model.TabIndex = 18;
            this.ed_model.TextWasChanged = false;
            // 
            // btn_add
            // 
            this.btn_add.ActualColor = Color.FromArgb(148, 149, 153);
            this.btn_add.BackColor = Color.White;
            this.btn_add.ButtonBorderColor = Color.White;
            this.btn_add.ButtonEnabled = true;
            this.btn_add.ButtonText = "Add to list";
            this.btn_add.Location = new Point(247, 60);
            this.btn_add.Name = "btn_add";
            this.btn_add.Size = new Size(75, 23);
            this.btn_add.TabIndex = 19;
            this.btn_add.Click += new EventHandler(this.btn_add_Click);
            // 
            // lb_modelList
            // 
            this.lb_modelList.BorderStyle = BorderStyle.None;
            this.lb_modelList.FormattingEnabled = true;
            this.lb_modelList.Location = new Point(24, 123);
            this.lb_modelList.Name = "lb_modelList";
            this.lb_modelList.Size = new Size(200, 182);
            this.lb_modelList.TabIndex = 20;
            this.lb_modelList.DoubleClick += new EventHandler(this.lb_modelList_DoubleClick);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.BackColor = Color.White;
            this.label2.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(177)));
            this.label2.Location = new Point(12, 42);
            this.label2.Name = "label2";
            this.label2.Size = new Size(89, 15);
            this.label2.TabIndex = 21;
            this.label2.Text = "Model Name";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.BackColor = Color.White;
            this.label3.Font = new Font("Microsoft Sans Serif", 8F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(177)));
            this.label3.Location = new Point(12, 319);
            this.label3.Name = "label3";
            this.label3.Size = new Size(178, 13);
            this.label3.TabIndex = 22;
            this.label3.Text = "*Double Click to edit or delete model";
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.FileName = "openFileDialog1";
            // 
            // ModelList
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(341, 384);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.lb_modelList);
            this.Controls.Add(this.btn_add);
            this.Controls.Add(this.ed_model);
            this.Controls.Add(this.btn_ok);
            this.Controls.Add(this.btn_cancel);
            this.Controls.Add(this.btn_save);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.kBorder1);
            this.Controls.Add(this.btn_open);
            this.Name = "ModelList";
            this.Resizable = false;
            this.ShowBackImage = false;
            this.ShowMaximize = false;
            this.ShowMinimize = false;
            this.ShowTitleIcon = false;
            this.Text = "Model List Editor";
            this.Controls.SetChildIndex(this.btn_open, 0);
            this.Controls.SetChildIndex(this.kBorder1, 0);
            this.Controls.SetChildIndex(this.label1, 0);
            this.Controls.SetChildIndex(this.btn_save, 0);
            this.Controls.SetChildIndex(this.btn_cancel, 0);
            this.Controls.SetChildIndex(this.btn_ok, 0);
            this.Controls.SetChildIndex(this.ed_model, 0);
            this.Controls.SetChildIndex(this.btn_add, 0);
            this.Controls.SetChildIndex(this.lb_modelList, 0);
            this.Controls.SetChildIndex(this.label2, 0);
            this.Controls.SetChildIndex(this.label3, 0);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
