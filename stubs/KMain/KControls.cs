// Replaces the maker's UI library KMain (not in the repo): its controls, as plain Windows Forms
// controls with the properties and events the programs use.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace KMain.KControls
{
    public static class GraphicsUtils
    {
        public static GraphicsPath RoundPath(int x, int y, int width, int height, int radius)
        {
            var path = new GraphicsPath();
            int d = Math.Max(1, Math.Min(radius * 2, Math.Min(width, height)));
            path.AddArc(x, y, d, d, 180, 90);
            path.AddArc(x + width - d, y, d, d, 270, 90);
            path.AddArc(x + width - d, y + height - d, d, d, 0, 90);
            path.AddArc(x, y + height - d, d, d, 90, 90);
            path.CloseFigure();
            return path;
        }

        /// <summary>Fills a rectangle with rounded corners of the given radius.</summary>
        public static void RoundRectangle(Graphics g, Color color, int x, int y, int width, int height, int radius)
        {
            using (var path = RoundPath(x, y, width, height, radius))
            using (var brush = new SolidBrush(color))
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.FillPath(brush, path);
            }
        }
    }

    /// <summary>A rounded button painted in ActualColor, with optional images per state.</summary>
    public class KButton : Button
    {
        private bool over;
        private bool seleceted;

        public Color ActualColor { get; set; } = KStyle.K_STYE_BUTTON_NORMAL;
        public Color ButtonBorderColor { get; set; } = Color.White;
        public int BorderRadius { get; set; } = 5;
        public bool DrawImage { get; set; }
        public bool SelectOnClick { get; set; }
        public Image DisabledImage { get; set; }
        public Image OverImage { get; set; }
        public Image SelecetedImage { get; set; }
        public Point ImagePosition { get; set; }
        public StringAlignment TextHorizontalAnlignment { get; set; } = StringAlignment.Center;

        public KButton()
        {
            ForeColor = Color.White;
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
        }

        public string ButtonText { get { return Text; } set { Text = value; Invalidate(); } }
        public bool ButtonEnabled { get { return Enabled; } set { Enabled = value; } }
        public bool Seleceted { get { return seleceted; } set { seleceted = value; Invalidate(); } }

        public float FontSize
        {
            get { return Font.Size; }
            set { Font = new Font(Font.FontFamily, value, Font.Style); }
        }

        protected override void OnClick(EventArgs e)
        {
            if (SelectOnClick) Seleceted = !Seleceted;
            base.OnClick(e);
        }

        protected override void OnMouseEnter(EventArgs e) { over = true; Invalidate(); base.OnMouseEnter(e); }
        protected override void OnMouseLeave(EventArgs e) { over = false; Invalidate(); base.OnMouseLeave(e); }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.Clear(Parent != null && BackColor == Color.Transparent ? Parent.BackColor : BackColor);
            Color face = !Enabled ? Color.FromArgb(200, 200, 200) : seleceted || over ? ControlPaint.Dark(ActualColor, 0.1f) : ActualColor;
            GraphicsUtils.RoundRectangle(g, face, 0, 0, Width - 1, Height - 1, BorderRadius);
            using (var path = GraphicsUtils.RoundPath(0, 0, Width - 1, Height - 1, BorderRadius))
            using (var pen = new Pen(ButtonBorderColor))
                g.DrawPath(pen, path);
            Image img = !Enabled && DisabledImage != null ? DisabledImage : seleceted && SelecetedImage != null ? SelecetedImage
                : over && OverImage != null ? OverImage : Image;
            if (DrawImage && img != null) g.DrawImage(img, ImagePosition.X, ImagePosition.Y, img.Width, img.Height);
            using (var format = new StringFormat { Alignment = TextHorizontalAnlignment, LineAlignment = StringAlignment.Center })
            using (var brush = new SolidBrush(Enabled ? ForeColor : Color.Gray))
                g.DrawString(Text, Font, brush, new RectangleF(3, 0, Width - 6, Height), format);
            if (Focused && ShowFocusCues) ControlPaint.DrawFocusRectangle(g, new Rectangle(2, 2, Width - 4, Height - 4));
        }
    }

    /// <summary>
    /// A text box that remembers the text it held when focus came (OldString), marks user edits
    /// (TextWasChanged, and a tinted background with MarkOnEdit), and with NumericOnly keeps only
    /// digits.
    /// </summary>
    public class KEdit : UserControl
    {
        public delegate void LeaveHandler(object sender, EventArgs e);
        public delegate void TextChangedHandler(object sender);
        public new event LeaveHandler Leave;
        public new event TextChangedHandler TextChanged;

        public static readonly Color MarkColor = Color.FromArgb(255, 255, 192);

        protected readonly TextBox box = new TextBox { Dock = DockStyle.Fill };
        private bool settingText;
        private bool textWasChanged;

        public bool MarkOnEdit { get; set; }
        public bool NumericOnly { get; set; }
        public string OldString { get; set; } = "";

        public KEdit()
        {
            Height = 25;
            Controls.Add(box);
            box.TextChanged += box_TextChanged;
            box.Enter += (s, e) => OldString = box.Text;
        }

        public string EditText
        {
            get { return box.Text; }
            set { settingText = true; box.Text = value ?? ""; settingText = false; }
        }

        public override string Text { get { return EditText; } set { EditText = value; } }

        public bool TextWasChanged
        {
            get { return textWasChanged; }
            set { textWasChanged = value; box.BackColor = value && MarkOnEdit ? MarkColor : SystemColors.Window; }
        }

        public bool ControlEnable { get { return box.Enabled; } set { box.Enabled = value; } }
        public void setEnable(bool enable) { ControlEnable = enable; }
        public bool MultiLine { get { return box.Multiline; } set { box.Multiline = value; } }
        public int MaxLength { get { return box.MaxLength; } set { box.MaxLength = value; } }
        public int SelectionStart { get { return box.SelectionStart; } set { box.SelectionStart = value; } }
        public HorizontalAlignment TextAligemet { get { return box.TextAlign; } set { box.TextAlign = value; } }

        private void box_TextChanged(object sender, EventArgs e)
        {
            if (NumericOnly)
            {
                string digits = string.Concat(Array.FindAll(box.Text.ToCharArray(), char.IsDigit));
                if (digits != box.Text)
                {
                    int caret = Math.Max(0, box.SelectionStart - (box.Text.Length - digits.Length));
                    box.Text = digits;  // raises TextChanged again with the clean text
                    box.SelectionStart = Math.Min(caret, digits.Length);
                    return;
                }
            }
            if (!settingText) TextWasChanged = true;
            TextChanged?.Invoke(this);
        }

        protected override void OnLeave(EventArgs e)
        {
            base.OnLeave(e);
            Leave?.Invoke(this, e);
        }
    }

    /// <summary>
    /// An IPv4 address box that keeps four parts 0-255: a text that is not an address goes back
    /// to the last valid one when the box is left, and is never handed out.
    /// </summary>
    public class KEditIp : KEdit
    {
        private string last = "0.0.0.0";

        public KEditIp()
        {
            box.KeyPress += (s, e) => e.Handled = !char.IsControl(e.KeyChar) && !char.IsDigit(e.KeyChar) && e.KeyChar != '.';
            box.TextChanged += (s, e) => { if (IsAddress(box.Text)) last = box.Text.Trim(); };
        }

        private static bool IsAddress(string text)
        {
            string[] parts = text.Trim().Split('.');
            return parts.Length == 4 && Array.TrueForAll(parts, p => p.Length > 0 && p.Length <= 3
                && Array.TrueForAll(p.ToCharArray(), char.IsDigit) && int.Parse(p) <= 255);
        }

        protected override void OnLeave(EventArgs e)
        {
            if (!IsAddress(EditText)) EditText = last;
            base.OnLeave(e);
        }

        public string getText() { return IsAddress(EditText) ? EditText : last; }

        /// <summary>The address without leading zeros ("192.168.001.039" gives "192.168.1.39").</summary>
        public string getIpValue()
        {
            string[] parts = getText().Trim().Split('.');
            for (int i = 0; i < parts.Length; i++)
            {
                int n;
                if (int.TryParse(parts[i], out n)) parts[i] = n.ToString();
            }
            return string.Join(".", parts);
        }
    }

    /// <summary>A drop-down list filled from ListItems; SelectionChanged gives the chosen item's text.</summary>
    public class KCombo : ComboBox
    {
        public delegate void SelectionChangedHandler(object sender, string itemText);
        public event SelectionChangedHandler SelectionChanged;

        public List<string> ListItems { get; } = new List<string>();
        public ImageList KImageList { get; set; }

        public KCombo()
        {
            DropDownStyle = ComboBoxStyle.DropDownList;
        }

        public void InitItems()
        {
            Items.Clear();
            Items.AddRange(ListItems.ToArray());
        }

        public void InitItems(string[] items)
        {
            ListItems.Clear();
            ListItems.AddRange(items);
            InitItems();
        }

        public string TextValue { get { return Text; } set { Text = value; } }
        public bool IsEnabled { get { return Enabled; } set { Enabled = value; } }
        public int ShowLines { get { return MaxDropDownItems; } set { MaxDropDownItems = Math.Max(1, value); } }

        public bool Open
        {
            get { return IsHandleCreated && DroppedDown; }
            set { if (IsHandleCreated) DroppedDown = value; }
        }

        public bool TextBold
        {
            get { return Font.Bold; }
            set { Font = new Font(Font, value ? FontStyle.Bold : FontStyle.Regular); }
        }

        public float TextSize
        {
            get { return Font.Size; }
            set { Font = new Font(Font.FontFamily, value, Font.Style); }
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (SelectedIndex >= 0) SelectionChanged?.Invoke(this, Items[SelectedIndex].ToString());
        }
    }

    /// <summary>A panel with an optional border and a soft shadow line under it.</summary>
    public class KPanel : Panel
    {
        public Color ColorBorder { get; set; } = Color.Gray;
        public Color ColorShadowBorder { get; set; } = Color.LightGray;
        public bool ShowBorder { get; set; } = true;
        public Color BackgroundColor { get { return BackColor; } set { BackColor = value; } }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (!ShowBorder) return;
            using (var shadow = new Pen(ColorShadowBorder))
                e.Graphics.DrawRectangle(shadow, 1, 1, Width - 2, Height - 2);
            using (var border = new Pen(ColorBorder))
                e.Graphics.DrawRectangle(border, 0, 0, Width - 2, Height - 2);
        }
    }

    /// <summary>A frame drawn around the area it covers.</summary>
    public class KBorder : Panel
    {
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.DrawRectangle(Pens.DarkGray, 0, 0, Width - 1, Height - 1);
        }
    }

    /// <summary>A horizontal or vertical separator line.</summary>
    public class KLine : Control
    {
        public enum DrawDirection { Horizontal, Vertical }

        public DrawDirection Direction { get; set; }
        public int Thickness { get; set; } = 1;

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (var pen = new Pen(ForeColor == SystemColors.ControlText ? Color.DarkGray : ForeColor, Thickness))
            {
                if (Direction == DrawDirection.Horizontal)
                    e.Graphics.DrawLine(pen, 0, Height / 2, Width, Height / 2);
                else
                    e.Graphics.DrawLine(pen, Width / 2, 0, Width / 2, Height);
            }
        }
    }

    public class KMenuStrip : MenuStrip
    {
    }

    public class KToolStrip : ToolStrip
    {
    }

    /// <summary>A tool bar button that shows SelectedImage while checked and paints in ActualColor.</summary>
    public class KToolStripButton : ToolStripButton
    {
        private Image normalImage;

        public Color ActualColor { get { return BackColor; } set { BackColor = value; } }
        public Image SelectedImage { get; set; }

        protected override void OnCheckedChanged(EventArgs e)
        {
            base.OnCheckedChanged(e);
            if (SelectedImage == null) return;
            if (Checked) { normalImage = Image; Image = SelectedImage; }
            else if (normalImage != null) Image = normalImage;
        }
    }
}
