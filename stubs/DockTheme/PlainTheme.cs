// Stands in for a DockPanelSuite theme package, which isn't served: DockPanelSuite 3.1.1 shows no panel
// until DockPanel.Theme is set, and its built-in default theme is refused. This is the plainest working
// theme: pane captions with the title and close/auto-hide buttons, tab strips, auto-hide strips,
// splitters, dock indicators and the drop outline, drawn flat in the colours of the DockPanelSkin.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using WeifenLuo.WinFormsUI.Docking;

namespace DockTheme
{
    /// <summary>
    /// A DockPanelSuite ThemeBase whose constructor hands one Factory, holding the given
    /// DockPanelSkin, to all eleven factory slots of the Extender. Every caption, tab strip,
    /// auto-hide strip, splitter, indicator and drop outline the DockPanel asks for is therefore
    /// built by the nested classes here. Those classes take their fonts and colours from that one
    /// skin object and paint through the shared helpers Fill, Text and DrawSpot. Tab rectangles are
    /// not stored: they are measured again from the tab text on every paint, hit test and outline.
    /// </summary>
    public class PlainTheme : ThemeBase
    {
        public PlainTheme() : this(new DockPanelSkin()) { }

        public PlainTheme(DockPanelSkin skin)
        {
            Skin = skin;
            var factory = new Factory(skin);
            Extender.DockPaneCaptionFactory = factory;
            Extender.DockPaneStripFactory = factory;
            Extender.AutoHideStripFactory = factory;
            Extender.AutoHideWindowFactory = factory;
            Extender.DockWindowFactory = factory;
            Extender.DockPaneSplitterControlFactory = factory;
            Extender.WindowSplitterControlFactory = factory;
            Extender.DockIndicatorFactory = factory;
            Extender.PaneIndicatorFactory = factory;
            Extender.PanelIndicatorFactory = factory;
            Extender.DockOutlineFactory = factory;
        }

        /// <summary>
        /// Only StartColor is painted, so every area comes out flat. The EndColor and
        /// LinearGradientMode that a DockPanelGradient also carries, to describe a blend from
        /// StartColor to EndColor, are ignored here.
        /// </summary>
        internal static void Fill(Graphics g, DockPanelGradient colour, Rectangle r)
        {
            using (var b = new SolidBrush(colour.StartColor)) g.FillRectangle(b, r);
        }

        internal static void Text(Graphics g, string text, Font font, Color colour, Rectangle r, bool vertical = false)
        {
            var flags = TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine;
            if (!vertical) { TextRenderer.DrawText(g, text, font, r, colour, flags); return; }
            using (var b = new SolidBrush(colour))
            using (var f = new StringFormat(StringFormatFlags.DirectionVertical | StringFormatFlags.NoWrap) { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter })
                g.DrawString(text, font, b, r, f);
        }

        class Factory : DockPanelExtender.IDockPaneCaptionFactory, DockPanelExtender.IDockPaneStripFactory,
            DockPanelExtender.IAutoHideStripFactory, DockPanelExtender.IAutoHideWindowFactory, DockPanelExtender.IDockWindowFactory,
            DockPanelExtender.IDockPaneSplitterControlFactory, DockPanelExtender.IWindowSplitterControlFactory,
            DockPanelExtender.IDockIndicatorFactory, DockPanelExtender.IPaneIndicatorFactory,
            DockPanelExtender.IPanelIndicatorFactory, DockPanelExtender.IDockOutlineFactory
        {
            private readonly DockPanelSkin skin;
            public Factory(DockPanelSkin skin) { this.skin = skin; }
            public DockPaneCaptionBase CreateDockPaneCaption(DockPane pane) { return new PaneCaption(pane, skin); }
            public DockPaneStripBase CreateDockPaneStrip(DockPane pane) { return new PaneStrip(pane, skin); }
            public AutoHideStripBase CreateAutoHideStrip(DockPanel panel) { return new AutoHideStrip(panel, skin); }
            public DockPanel.AutoHideWindowControl CreateAutoHideWindow(DockPanel panel) { return new AutoHideWindow(panel); }
            public DockWindow CreateDockWindow(DockPanel dockPanel, DockState dockState) { return new Window(dockPanel, dockState); }
            public DockPane.SplitterControlBase CreateSplitterControl(DockPane pane) { return new DockPane.SplitterControlBase(pane); }
            public SplitterBase CreateSplitterControl(ISplitterHost host) { return new WindowSplitter(host); }
            public DockPanel.DockDragHandler.DockIndicator CreateDockIndicator(DockPanel.DockDragHandler handler) { return new DockPanel.DockDragHandler.DockIndicator(handler); }
            /// <summary>
            /// The theme argument is ignored. The pane and panel indicators are drawn by DrawSpot
            /// in fixed system colours, not with any images the theme might supply.
            /// </summary>
            public DockPanel.IPaneIndicator CreatePaneIndicator(ThemeBase theme) { return new PaneIndicator(); }
            public DockPanel.IPanelIndicator CreatePanelIndicator(DockStyle style, ThemeBase theme) { return new PanelIndicator(style); }
            public DockOutlineBase CreateDockOutline() { return new Outline(); }
        }

        /// <summary>A docked window as the library lays it out (its own constructor is not public).</summary>
        class Window : DockWindow
        {
            public Window(DockPanel dockPanel, DockState dockState) : base(dockPanel, dockState) { }
        }

        /// <summary>The window an auto-hidden pane slides out in, with its splitter on the inner side.</summary>
        class AutoHideWindow : DockPanel.AutoHideWindowControl
        {
            public AutoHideWindow(DockPanel dockPanel) : base(dockPanel) { }

            protected override void OnLayout(LayoutEventArgs levent)
            {
                m_splitter.Dock = DockState == DockState.DockLeftAutoHide ? DockStyle.Right
                                : DockState == DockState.DockRightAutoHide ? DockStyle.Left
                                : DockState == DockState.DockTopAutoHide ? DockStyle.Bottom : DockStyle.Top;
                Rectangle shown = DisplayingRectangle;
                foreach (Control c in Controls)
                    if (c is DockPane)
                        c.Bounds = c == ActivePane ? shown : new Rectangle(-shown.Width, shown.Y, shown.Width, shown.Height);
                base.OnLayout(levent);
            }
        }

        /// <summary>Title bar of a tool window pane, with a close and an auto-hide button.</summary>
        class PaneCaption : DockPaneCaptionBase
        {
            private readonly Button close = new Button { Text = "x" }, autoHide = new Button { Text = "-" };

            private readonly DockPanelSkin skin;

            public PaneCaption(DockPane pane, DockPanelSkin skin) : base(pane)
            {
                this.skin = skin;
                SetStyle(ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true);
                foreach (var b in new[] { close, autoHide })
                {
                    b.FlatStyle = FlatStyle.Flat; b.FlatAppearance.BorderSize = 0; b.TabStop = false;
                    b.Anchor = AnchorStyles.Top | AnchorStyles.Right; Controls.Add(b);
                }
                close.Click += (s, e) => DockPane.CloseActiveContent();
                autoHide.Click += (s, e) => DockPane.DockState = DockHelper.ToggleAutoHideState(DockPane.DockState);
            }

            protected override int MeasureHeight() { return skin.DockPaneStripSkin.TextFont.Height + 8; }

            protected override void OnRefreshChanges() { PerformLayout(); Invalidate(); }

            protected override void OnLayout(LayoutEventArgs levent)
            {
                int h = ClientSize.Height - 4;
                close.SetBounds(ClientSize.Width - h - 2, 2, h, h);
                autoHide.SetBounds(ClientSize.Width - 2 * h - 4, 2, h, h);
                close.Visible = DockPane.ActiveContent != null && DockPane.ActiveContent.DockHandler.CloseButtonVisible;
                autoHide.Visible = !DockPane.IsFloat;
                base.OnLayout(levent);
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                TabGradient colour = DockPane.IsActivated ? skin.DockPaneStripSkin.ToolWindowGradient.ActiveCaptionGradient : skin.DockPaneStripSkin.ToolWindowGradient.InactiveCaptionGradient;
                Fill(e.Graphics, colour, ClientRectangle);
                close.BackColor = autoHide.BackColor = colour.StartColor;
                close.ForeColor = autoHide.ForeColor = colour.TextColor;
                var r = new Rectangle(4, 0, ClientSize.Width - 2 * ClientSize.Height - 4, ClientSize.Height);
                Text(e.Graphics, DockPane.CaptionText, skin.DockPaneStripSkin.TextFont, colour.TextColor, r);
            }
        }

        /// <summary>Row of tabs, one per content of the pane: on top for documents, below for tool windows.</summary>
        class PaneStrip : DockPaneStripBase
        {
            private readonly DockPanelSkin skin;

            public PaneStrip(DockPane pane, DockPanelSkin skin) : base(pane)
            {
                this.skin = skin;
                SetStyle(ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true);
            }

            private bool IsDocument { get { return Appearance == DockPane.AppearanceStyle.Document; } }

            private Font TextFont { get { return skin.DockPaneStripSkin.TextFont; } }

            private DockPaneStripGradient Colours
            {
                get { return IsDocument ? skin.DockPaneStripSkin.DocumentGradient : skin.DockPaneStripSkin.ToolWindowGradient; }
            }

            protected override int MeasureHeight()
            {
                // A tool window with one content shows its title in the caption only.
                return !IsDocument && Tabs.Count <= 1 ? 0 : TextFont.Height + 8;
            }

            protected override void OnRefreshChanges() { Invalidate(); }

            protected override Rectangle GetTabBounds(Tab tab)
            {
                int index = Tabs.IndexOf(tab), x = 2, total = 0;
                var widths = new int[Tabs.Count];
                for (int i = 0; i < Tabs.Count; i++)
                    total += widths[i] = TextRenderer.MeasureText(Tabs[i].Content.DockHandler.TabText ?? "", TextFont).Width + 16;
                for (int i = 0; i < index; i++)
                    x += total > Width - 4 ? (Width - 4) / Tabs.Count : widths[i];
                int w = total > Width - 4 ? (Width - 4) / Tabs.Count : widths[index];
                return IsDocument ? new Rectangle(x, 2, w, Height - 2) : new Rectangle(x, 0, w, Height - 2);
            }

            protected override int HitTest(Point point)
            {
                for (int i = 0; i < Tabs.Count; i++)
                    if (GetTabBounds(Tabs[i]).Contains(point)) return i;
                return -1;
            }

            /// <summary>
            /// The body is empty, so a tab that does not fit is never scrolled into view. Instead,
            /// GetTabBounds shrinks every tab to (Width - 4) / count once the measured widths
            /// overflow the strip. For example, four tabs measuring 400 pixels in all, in a strip
            /// 304 wide, get 75 pixels each.
            /// </summary>
            protected override void EnsureTabVisible(IDockContent content) { }

            public override GraphicsPath GetOutline(int index)
            {
                var path = new GraphicsPath();
                path.AddRectangle(RectangleToScreen(GetTabBounds(Tabs[index])));
                path.AddRectangle(DockPane.RectangleToScreen(DockPane.DisplayingRectangle));
                return path;
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                Fill(e.Graphics, Colours.DockStripGradient, ClientRectangle);
                for (int i = 0; i < Tabs.Count; i++)
                {
                    Rectangle r = GetTabBounds(Tabs[i]);
                    TabGradient colour = Tabs[i].Content == DockPane.ActiveContent ? Colours.ActiveTabGradient : Colours.InactiveTabGradient;
                    Fill(e.Graphics, colour, r);
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1);
                    r.Inflate(-6, 0);
                    Text(e.Graphics, Tabs[i].Content.DockHandler.TabText, TextFont, colour.TextColor, r);
                }
            }
        }

        /// <summary>The strips along the panel's edges that hold the tabs of auto-hidden panes.</summary>
        class AutoHideStrip : AutoHideStripBase
        {
            private static readonly DockState[] States = { DockState.DockLeftAutoHide, DockState.DockRightAutoHide, DockState.DockTopAutoHide, DockState.DockBottomAutoHide };

            private readonly DockPanelSkin skin;

            public AutoHideStrip(DockPanel panel, DockPanelSkin skin) : base(panel)
            {
                this.skin = skin;
                SetStyle(ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true);
            }

            private AutoHideStripSkin Skin { get { return skin.AutoHideStripSkin; } }

            // The strip spans the whole panel and relies on its Region to let the docked windows show
            // through; Mono draws no such regions, so it lies beneath the windows (which keep clear of
            // the strips' margins).
            protected override void OnParentChanged(EventArgs e)
            {
                base.OnParentChanged(e);
                if (Parent == null) return;
                Parent.ControlAdded += (s, a) => SendToBack();
                SendToBack();
            }

            protected override int MeasureHeight() { return Skin.TextFont.Height + 8; }

            protected override Rectangle GetTabBounds(Tab tab)
            {
                foreach (DockState state in States)
                {
                    Rectangle strip = GetTabStripRectangle(state);
                    bool vertical = state == DockState.DockLeftAutoHide || state == DockState.DockRightAutoHide;
                    int offset = 2;
                    foreach (Pane pane in GetPanes(state))
                        for (int i = 0; i < pane.AutoHideTabs.Count; i++)
                        {
                            Tab t = pane.AutoHideTabs[i];
                            int length = TextRenderer.MeasureText(t.Content.DockHandler.TabText ?? "", Skin.TextFont).Width + 16;
                            if (t == tab)
                                return vertical ? new Rectangle(strip.X, strip.Y + offset, strip.Width, length)
                                                : new Rectangle(strip.X + offset, strip.Y, length, strip.Height);
                            offset += length + 2;
                        }
                }
                return Rectangle.Empty;
            }

            protected override IDockContent HitTest(Point point)
            {
                foreach (DockState state in States)
                    foreach (Pane pane in GetPanes(state))
                        for (int i = 0; i < pane.AutoHideTabs.Count; i++)
                            if (GetTabBounds(pane.AutoHideTabs[i]).Contains(point)) return pane.AutoHideTabs[i].Content;
                return null;
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                foreach (DockState state in States)
                    Fill(e.Graphics, Skin.DockStripGradient, GetTabStripRectangle(state));
                foreach (DockState state in States)
                    foreach (Pane pane in GetPanes(state))
                        for (int i = 0; i < pane.AutoHideTabs.Count; i++)
                        {
                            Rectangle r = GetTabBounds(pane.AutoHideTabs[i]);
                            Fill(e.Graphics, Skin.TabGradient, r);
                            e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1);
                            r.Inflate(-3, -3);
                            Text(e.Graphics, pane.AutoHideTabs[i].Content.DockHandler.TabText, Skin.TextFont, Skin.TabGradient.TextColor, r,
                                 state == DockState.DockLeftAutoHide || state == DockState.DockRightAutoHide);
                        }
            }
        }

        /// <summary>The bar between a docked window (or an auto-hide window) and the rest; dragging it resizes.</summary>
        class WindowSplitter : SplitterBase
        {
            private readonly ISplitterHost host;

            public WindowSplitter(ISplitterHost host) { this.host = host; BackColor = SystemColors.ControlDark; }

            protected override int SplitterSize
            {
                get { return host.IsDockWindow ? host.DockPanel.Theme.Measures.SplitterSize : host.DockPanel.Theme.Measures.AutoHideSplitterSize; }
            }

            protected override void StartDrag()
            {
                host.DockPanel.BeginDrag((ISplitterDragSource)host, ((Control)host).RectangleToScreen(Bounds));
            }
        }

        /// <summary>The five-way cross shown over a pane while dragging: top, left, centre, right, bottom.</summary>
        class PaneIndicator : Control, DockPanel.IPaneIndicator
        {
            private const int Spot = 24;
            private static readonly DockStyle[] Spots = { DockStyle.Top, DockStyle.Left, DockStyle.Fill, DockStyle.Right, DockStyle.Bottom };
            private DockStyle status = DockStyle.None;

            public PaneIndicator()
            {
                SetStyle(ControlStyles.SupportsTransparentBackColor, true);
                Size = new Size(3 * Spot, 3 * Spot);
                BackColor = Color.Transparent;
                Region = new Region(DisplayingGraphicsPath);
            }

            private static Rectangle SpotBounds(DockStyle spot)
            {
                switch (spot)
                {
                    case DockStyle.Top: return new Rectangle(Spot, 0, Spot, Spot);
                    case DockStyle.Left: return new Rectangle(0, Spot, Spot, Spot);
                    case DockStyle.Right: return new Rectangle(2 * Spot, Spot, Spot, Spot);
                    case DockStyle.Bottom: return new Rectangle(Spot, 2 * Spot, Spot, Spot);
                    default: return new Rectangle(Spot, Spot, Spot, Spot);
                }
            }

            public GraphicsPath DisplayingGraphicsPath
            {
                get
                {
                    var path = new GraphicsPath();
                    foreach (DockStyle s in Spots) path.AddRectangle(SpotBounds(s));
                    return path;
                }
            }

            public DockStyle Status { get { return status; } set { status = value; Invalidate(); } }

            public DockStyle HitTest(Point pt)
            {
                if (!Visible) return DockStyle.None;
                pt = PointToClient(pt);
                foreach (DockStyle s in Spots)
                    if (SpotBounds(s).Contains(pt)) return s;
                return DockStyle.None;
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                foreach (DockStyle s in Spots) DrawSpot(e.Graphics, SpotBounds(s), s, s == status);
            }
        }

        /// <summary>One of the four buttons at the panel's edges shown while dragging.</summary>
        class PanelIndicator : Control, DockPanel.IPanelIndicator
        {
            private readonly DockStyle dock;
            private DockStyle status = DockStyle.None;

            public PanelIndicator(DockStyle dock) { this.dock = dock; Size = new Size(24, 24); }

            public DockStyle Status { get { return status; } set { status = value; Invalidate(); } }

            public DockStyle HitTest(Point pt)
            {
                return Visible && ClientRectangle.Contains(PointToClient(pt)) ? dock : DockStyle.None;
            }

            protected override void OnPaint(PaintEventArgs e) { DrawSpot(e.Graphics, ClientRectangle, dock, status == dock); }
        }

        /// <summary>A square with a dark band on the side it docks to (filled whole for the centre).</summary>
        private static void DrawSpot(Graphics g, Rectangle r, DockStyle side, bool hot)
        {
            g.FillRectangle(hot ? SystemBrushes.Highlight : SystemBrushes.Window, r);
            Rectangle band = Rectangle.Inflate(r, -5, -5);
            if (side == DockStyle.Top) band.Height /= 2;
            if (side == DockStyle.Bottom) { band.Y += band.Height / 2; band.Height -= band.Height / 2; }
            if (side == DockStyle.Left) band.Width /= 2;
            if (side == DockStyle.Right) { band.X += band.Width / 2; band.Width -= band.Width / 2; }
            g.FillRectangle(SystemBrushes.ActiveCaption, band);
            g.DrawRectangle(SystemPens.ControlDarkDark, r.X, r.Y, r.Width - 1, r.Height - 1);
        }

        /// <summary>The half-transparent box showing where a dragged pane would land.</summary>
        class Outline : DockOutlineBase
        {
            private readonly DragForm form = new DragForm { BackColor = SystemColors.ActiveCaption, Opacity = 0.5 };

            public Outline() { form.Bounds = Rectangle.Empty; form.Show(false); }

            protected override void OnShow()
            {
                if (SameAsOldValue) return;
                Rectangle r = Rectangle.Empty;
                if (!FloatWindowBounds.IsEmpty)
                    r = FloatWindowBounds;
                else if (DockTo is DockPanel)
                {
                    var panel = (DockPanel)DockTo;
                    r = Dock == DockStyle.Fill ? panel.DocumentWindowBounds : (FlagFullEdge ? panel.DockArea : panel.DocumentWindowBounds);
                    int w = Dock == DockStyle.Left ? panel.GetDockWindowSize(DockState.DockLeft) : panel.GetDockWindowSize(DockState.DockRight);
                    int h = Dock == DockStyle.Top ? panel.GetDockWindowSize(DockState.DockTop) : panel.GetDockWindowSize(DockState.DockBottom);
                    if (Dock == DockStyle.Left) r.Width = w;
                    if (Dock == DockStyle.Right) { r.X = r.Right - w; r.Width = w; }
                    if (Dock == DockStyle.Top) r.Height = h;
                    if (Dock == DockStyle.Bottom) { r.Y = r.Bottom - h; r.Height = h; }
                    r = panel.RectangleToScreen(r);
                }
                else if (DockTo is DockPane)
                {
                    var pane = (DockPane)DockTo;
                    r = pane.DisplayingRectangle;
                    if (Dock == DockStyle.Right) r.X += r.Width / 2;
                    if (Dock == DockStyle.Bottom) r.Y += r.Height / 2;
                    if (Dock == DockStyle.Left || Dock == DockStyle.Right) r.Width -= r.Width / 2;
                    if (Dock == DockStyle.Top || Dock == DockStyle.Bottom) r.Height -= r.Height / 2;
                    r = pane.RectangleToScreen(r);
                }
                form.Bounds = r;
            }

            protected override void OnClose() { form.Close(); }
        }
    }
}
