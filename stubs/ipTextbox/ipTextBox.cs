// Replaces the outside IP address box library ipTextbox, which can't be had: an IP address box of
// four number parts, each with its own range and on/off switch, as MeldeRel's forms use it.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace ipTextbox
{
    public class ipTextBox : UserControl
    {
        private readonly TextBox[] parts = new TextBox[4];
        private readonly int[] minimum = { 0, 0, 0, 0 };
        private readonly int[] maximum = { 255, 255, 255, 255 };

        public ipTextBox()
        {
            BackColor = SystemColors.Window;
            Size = new Size(120, 19);
            for (int i = 0; i < 4; i++)
            {
                var box = new TextBox { BorderStyle = BorderStyle.None, MaxLength = 3, Text = "0",
                                        TextAlign = HorizontalAlignment.Center, Tag = i };
                box.KeyPress += Part_KeyPress;
                box.TextChanged += Part_TextChanged;
                box.Leave += (s, e) => SetPart((int)((TextBox)s).Tag, GetPart((int)((TextBox)s).Tag));
                parts[i] = box;
                Controls.Add(box);
                if (i < 3)
                    Controls.Add(new Label { Text = ".", AutoSize = false, Width = 6, TextAlign = ContentAlignment.MiddleCenter });
            }
            LayoutParts();
        }

        /// <summary>The address as "a.b.c.d"; a missing or unreadable part is read as 0.</summary>
        public string IPaddress
        {
            get { return GetPart(0) + "." + GetPart(1) + "." + GetPart(2) + "." + GetPart(3); }
            set
            {
                string[] text = (value ?? "").Trim().Split('.');
                for (int i = 0; i < 4; i++)
                {
                    int n;
                    SetPart(i, i < text.Length && int.TryParse(text[i].Trim(), out n) ? n : 0);
                }
            }
        }

        public int RangeAValue { get { return GetPart(0); } set { SetPart(0, value); } }
        public int RangeBValue { get { return GetPart(1); } set { SetPart(1, value); } }
        public int RangeCValue { get { return GetPart(2); } set { SetPart(2, value); } }
        public int RangeDValue { get { return GetPart(3); } set { SetPart(3, value); } }

        public bool rangeAEnabled { get { return !parts[0].ReadOnly; } set { parts[0].ReadOnly = !value; } }
        public bool rangeBEnabled { get { return !parts[1].ReadOnly; } set { parts[1].ReadOnly = !value; } }
        public bool rangeCEnabled { get { return !parts[2].ReadOnly; } set { parts[2].ReadOnly = !value; } }
        public bool rangeDEnabled { get { return !parts[3].ReadOnly; } set { parts[3].ReadOnly = !value; } }

        public int rangeAMininum { get { return minimum[0]; } set { minimum[0] = value; } }
        public int rangeBMininum { get { return minimum[1]; } set { minimum[1] = value; } }
        public int rangeCMininum { get { return minimum[2]; } set { minimum[2] = value; } }
        public int rangeDMininum { get { return minimum[3]; } set { minimum[3] = value; } }

        public int rangeAMaximun { get { return maximum[0]; } set { maximum[0] = value; } }
        public int rangeBMaximun { get { return maximum[1]; } set { maximum[1] = value; } }
        public int rangeCMaximun { get { return maximum[2]; } set { maximum[2] = value; } }
        public int rangeDMaximun { get { return maximum[3]; } set { maximum[3] = value; } }

        private int GetPart(int i)
        {
            int n;
            return int.TryParse(parts[i].Text, out n) ? Math.Max(minimum[i], Math.Min(maximum[i], n)) : minimum[i];
        }

        private void SetPart(int i, int value)
        {
            parts[i].Text = Math.Max(minimum[i], Math.Min(maximum[i], value)).ToString();
        }

        private void Part_KeyPress(object sender, KeyPressEventArgs e)
        {
            int i = (int)((TextBox)sender).Tag;
            if (e.KeyChar == '.' || e.KeyChar == ' ')
            {
                e.Handled = true;
                if (i < 3 && parts[i].Text.Length > 0) parts[i + 1].Focus();
            }
            else if (!char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar))
                e.Handled = true;
        }

        private void Part_TextChanged(object sender, EventArgs e)
        {
            var box = (TextBox)sender;
            int i = (int)box.Tag;
            if (box.Focused && box.Text.Length == 3 && i < 3)
                parts[i + 1].Focus();
            OnTextChanged(e);
        }

        protected override void OnBackColorChanged(EventArgs e)
        {
            base.OnBackColorChanged(e);
            foreach (Control c in Controls) c.BackColor = BackColor;
        }

        protected override void OnForeColorChanged(EventArgs e)
        {
            base.OnForeColorChanged(e);
            foreach (Control c in Controls) c.ForeColor = ForeColor;
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            LayoutParts();
        }

        private void LayoutParts()
        {
            if (parts[3] == null) return;
            int dot = 6, width = (ClientSize.Width - 3 * dot) / 4;
            for (int i = 0, x = 0; i < 4; i++, x += width + dot)
            {
                parts[i].SetBounds(x, 1, width, ClientSize.Height - 2);
                if (i < 3) Controls[2 * i + 1].SetBounds(x + width, 0, dot, ClientSize.Height);
            }
        }
    }
}
