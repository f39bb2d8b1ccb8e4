// Stand-in replacement for the WinForms Office-style ribbon library (System.Windows.Forms.Ribbon*),
// which no package serves here. It holds only the types and members the program uses and shows them
// with plain WinForms: a header with the orb, quick-access items and tab captions; the active tab's
// panels side by side (arrows at the header's right end shift them when they are wider than the
// ribbon); each panel's items owner-drawn (text boxes and combo boxes host real controls);
// drop-down items and the orb menu open as context menus.
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;

namespace System.Windows.Forms
{
    public enum RibbonElementSizeMode { None, DropDown, Overflow, Compact, Medium, Large }
    public enum RibbonArrowDirection { Up, Down, Right, Left }
    public enum RibbonButtonStyle { Normal, DropDown, SplitDropDown, DropDownListItem }
    public enum RibbonOrbStyle { Office_2007, Office_2010, Office_2013 }

    /// <summary>A list that tells its owner when items come and go.</summary>
    public class RibbonCollection<T> : Collection<T>
    {
        internal Action<T> Added;
        internal Action Changed;
        public void AddRange(params T[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); Added?.Invoke(item); Changed?.Invoke(); }
        protected override void SetItem(int index, T item) { base.SetItem(index, item); Added?.Invoke(item); Changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(); }
    }

    public class Ribbon : Control
    {
        internal const int HeaderHeight = 26;
        /// <summary>Height of a large item: a 32-pixel image and two lines of text.</summary>
        internal static int LargeHeight(Font f) => 44 + 2 * LineHeight(f);
        internal static int LineHeight(Font f) => (int)Math.Ceiling(f.GetHeight()) + 1;
        readonly List<Rectangle> _tabRects = new List<Rectangle>();
        Rectangle _orbRect, _scrollRect;
        int _scroll;  // panels wider than the ribbon are shifted left by this much (header arrows)
        RibbonTab _active;
        bool _orbVisible = true, _minimized;
        Font _tabFont;
        int _tabSpacing = 6;

        public Ribbon()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
            BackColor = Color.FromArgb(243, 243, 243);
            Tabs = new RibbonCollection<RibbonTab> { Added = t => { t.Owner = this; if (_active == null) _active = t; }, Changed = ShowTab };
            OrbDropDown = new RibbonOrbDropDown();
            QuickAccessToolbar = new RibbonQuickAccessToolbar(this);
            Dock = DockStyle.Top;
            Height = 0;
        }

        public RibbonCollection<RibbonTab> Tabs { get; }
        public RibbonOrbDropDown OrbDropDown { get; }
        public RibbonQuickAccessToolbar QuickAccessToolbar { get; }
        /// <summary>
        /// OrbStyle is stored but never read. The orb is always drawn as the same blue square with
        /// three white bars, while the library draws a different orb for each style.
        /// </summary>
        public RibbonOrbStyle OrbStyle { get; set; } = RibbonOrbStyle.Office_2007;
        public bool OrbVisible { get => _orbVisible; set { _orbVisible = value; PerformLayout(); Invalidate(); } }
        public int TabSpacing { get => _tabSpacing; set { _tabSpacing = value; PerformLayout(); Invalidate(); } }
        public Font RibbonTabFont { get => _tabFont ?? Font; set { _tabFont = value; PerformLayout(); Invalidate(); } }
        /// <summary>
        /// Minimizing only drops the panels and keeps the header. A click on a tab then just makes
        /// it active, with no pop-up of its panels as the library shows.
        /// </summary>
        public bool Minimized { get => _minimized; set { _minimized = value; Height = 0; ShowTab(); } }

        public RibbonTab ActiveTab
        {
            get => _active;
            set { if (value == null || Tabs.Contains(value)) { _active = value; ShowTab(); } }
        }

        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
            => base.SetBoundsCore(x, y, width, _minimized ? HeaderHeight : HeaderHeight + LargeHeight(Font) + 30, specified);

        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); Height = 0; }

        /// <summary>Puts the active tab's panels in the body.</summary>
        internal void ShowTab()
        {
            if (_active != null && !Tabs.Contains(_active)) _active = Tabs.Count > 0 ? Tabs[0] : null;
            _scroll = 0;
            SuspendLayout();
            for (int i = Controls.Count - 1; i >= 0; i--)
                if (Controls[i] is PanelHost) Controls.RemoveAt(i);
            if (!_minimized && _active != null && _active.Visible)
                foreach (var p in _active.Panels)
                {
                    var h = p.GetHost();
                    h.Enabled = _active.Enabled && p.Enabled;
                    h.Visible = p.Visible;
                    Controls.Add(h);
                }
            ResumeLayout(true);
            Invalidate();
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            int x = 2;
            _orbRect = _orbVisible ? new Rectangle(2, 3, 40, HeaderHeight - 5) : Rectangle.Empty;
            if (_orbVisible) x = 46;
            foreach (var it in QuickAccessToolbar.Items)
            {
                var h = it.Host;
                if (h == null) continue;
                bool shown = QuickAccessToolbar.Visible && it.Visible;
                h.Visible = shown;
                h.Enabled = QuickAccessToolbar.Enabled && it.Enabled;
                if (!shown) continue;
                h.Location = new Point(x, 2);
                x += h.Width + 1;
            }
            x += 6;
            _tabRects.Clear();
            foreach (var t in Tabs)
            {
                if (!t.Visible) { _tabRects.Add(Rectangle.Empty); continue; }
                int w = TextRenderer.MeasureText(t.Text ?? "", RibbonTabFont).Width + 14;
                _tabRects.Add(new Rectangle(x, 4, w, HeaderHeight - 4));
                x += w + _tabSpacing;
            }
            int total = 2;
            if (_active != null)
                foreach (var p in _active.Panels)
                    if (p.GetHost().Parent == this && p.Visible) total += p.GetHost().Width + 2;
            // When the panels are wider than the ribbon, this stub only offers arrows that shift
            // them sideways. It never shrinks items or collapses panels to save space, as the
            // library does.
            _scrollRect = total > Width ? new Rectangle(Width - 44, 3, 40, HeaderHeight - 5) : Rectangle.Empty;
            _scroll = Math.Max(0, Math.Min(_scroll, total - Width));
            x = 2 - _scroll;
            if (_active != null)
                foreach (var p in _active.Panels)
                {
                    var h = p.GetHost();
                    if (h.Parent != this || !p.Visible) continue;
                    var loc = new Point(x, HeaderHeight + 2);
                    if (h.Location != loc) h.Location = loc;
                    x += h.Width + 2;
                }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            g.FillRectangle(Brushes.White, 0, HeaderHeight, Width, Height - HeaderHeight);
            g.DrawLine(Pens.Silver, 0, HeaderHeight, Width, HeaderHeight);
            g.DrawLine(Pens.Silver, 0, Height - 1, Width, Height - 1);
            if (_orbVisible)
            {
                using (var b = new SolidBrush(Color.FromArgb(43, 87, 154))) g.FillRectangle(b, _orbRect);
                for (int i = 0; i < 3; i++)
                    g.FillRectangle(Brushes.White, _orbRect.X + 12, _orbRect.Y + 6 + i * 4, _orbRect.Width - 24, 2);
            }
            if (!_scrollRect.IsEmpty)
                TextRenderer.DrawText(g, "◀ ▶", Font, _scrollRect, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            for (int i = 0; i < Tabs.Count && i < _tabRects.Count; i++)
            {
                var r = _tabRects[i];
                if (r.IsEmpty) continue;
                if (Tabs[i] == _active)
                {
                    g.FillRectangle(Brushes.White, r.X, r.Y, r.Width, r.Height + 1);
                    g.DrawLines(Pens.Silver, new[] { new Point(r.X, r.Bottom), new Point(r.X, r.Y), new Point(r.Right, r.Y), new Point(r.Right, r.Bottom) });
                }
                TextRenderer.DrawText(g, Tabs[i].Text, RibbonTabFont, r, Tabs[i].Enabled ? ForeColor : SystemColors.GrayText,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button != MouseButtons.Left) return;
            if (_orbVisible && _orbRect.Contains(e.Location)) { OrbDropDown.ShowFrom(this, new Point(_orbRect.Left, _orbRect.Bottom)); return; }
            if (_scrollRect.Contains(e.Location))
            {
                _scroll += (e.X < _scrollRect.Left + _scrollRect.Width / 2 ? -1 : 1) * Width / 2;
                PerformLayout();
                Invalidate();
                return;
            }
            for (int i = 0; i < _tabRects.Count && i < Tabs.Count; i++)
                if (_tabRects[i].Contains(e.Location)) { ActiveTab = Tabs[i]; return; }
        }
    }

    public class RibbonTab : Component
    {
        string _text;
        bool _enabled = true, _visible = true;
        internal Ribbon Owner;

        public RibbonTab() { Panels = new RibbonCollection<RibbonPanel> { Changed = Refresh }; }
        public RibbonCollection<RibbonPanel> Panels { get; }
        public string Name { get; set; }
        public object Tag { get; set; }
        public string Text { get => _text; set { _text = value; Refresh(); } }
        public bool Enabled { get => _enabled; set { _enabled = value; Refresh(); } }
        public bool Visible { get => _visible; set { _visible = value; Refresh(); } }

        void Refresh()
        {
            if (Owner == null) return;
            if (Owner.ActiveTab == this) Owner.ShowTab();
            Owner.PerformLayout();
            Owner.Invalidate();
        }
    }

    public class RibbonPanel : Component
    {
        PanelHost _host;
        string _text;
        bool _enabled = true, _visible = true;

        public RibbonPanel() { Items = new RibbonCollection<RibbonItem> { Changed = () => _host?.Rebuild() }; }
        public RibbonCollection<RibbonItem> Items { get; }
        public string Name { get; set; }
        public object Tag { get; set; }
        public string Text { get => _text; set { _text = value; _host?.PerformLayout(); _host?.Invalidate(); } }
        public bool Enabled { get => _enabled; set { _enabled = value; (_host?.Parent as Ribbon)?.ShowTab(); } }
        public bool Visible { get => _visible; set { _visible = value; (_host?.Parent as Ribbon)?.ShowTab(); } }
        internal PanelHost GetHost() => _host ?? (_host = new PanelHost(this));
    }

    /// <summary>Shows a panel: its items in columns (large items take a column, small ones stack by three) and its caption.</summary>
    class PanelHost : Control
    {
        int ItemsHeight => Ribbon.LargeHeight(Font);
        readonly RibbonPanel _panel;

        public PanelHost(RibbonPanel panel)
        {
            _panel = panel;
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
            BackColor = Color.White;
            Size = new Size(40, ItemsHeight + 24);
            Rebuild();
        }

        internal void Rebuild()
        {
            SuspendLayout();
            Controls.Clear();
            foreach (var it in _panel.Items) Controls.Add(it.GetHost());
            ResumeLayout(true);
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            int x = 3, y = 3, colW = 0;
            foreach (var it in _panel.Items)
            {
                var h = it.Host;
                if (h == null || h.Parent != this || !it.Visible) continue;
                Point loc;
                if (h.Height > 30)
                {
                    if (colW > 0) { x += colW + 2; colW = 0; y = 3; }
                    loc = new Point(x, 3);
                    x += h.Width + 2;
                }
                else
                {
                    if (y + h.Height > 3 + ItemsHeight) { x += colW + 2; colW = 0; y = 3; }
                    loc = new Point(x, y);
                    y += h.Height + 1;
                    colW = Math.Max(colW, h.Width);
                }
                if (h.Location != loc) h.Location = loc;
            }
            x += colW + 3;
            var size = new Size(Math.Max(x, TextRenderer.MeasureText(_panel.Text ?? "", Font).Width + 12), ItemsHeight + 24);
            if (size != Size) { Size = size; Parent?.PerformLayout(); }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            g.DrawLine(Pens.LightGray, Width - 1, 2, Width - 1, Height - 3);
            TextRenderer.DrawText(g, _panel.Text, Font, new Rectangle(0, ItemsHeight + 5, Width, 18), Enabled ? Color.DimGray : SystemColors.GrayText,
                TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine);
        }
    }

    /// <summary>The control that shows one ribbon item; the item draws itself on it.</summary>
    class ItemHost : Control
    {
        static readonly ToolTip Tips = new ToolTip();
        internal readonly RibbonItem Item;
        bool _hot;

        public ItemHost(RibbonItem item)
        {
            Item = item;
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
            BackColor = Color.White;
        }

        /// <summary>Large or medium inside a panel as the item's size modes allow; compact in groups and the quick-access bar.</summary>
        internal RibbonElementSizeMode Mode => Parent is PanelHost ? Item.PanelMode : RibbonElementSizeMode.Compact;

        internal void Sync()
        {
            Visible = Item.Visible;
            Enabled = Item.Enabled;
            Tips.SetToolTip(this, !string.IsNullOrEmpty(Item.ToolTip) ? Item.ToolTip : Mode == RibbonElementSizeMode.Compact ? Item.Text : null);
            Item.SyncHost(this);
            Measure();
            Invalidate();
        }

        void Measure()
        {
            var s = Item.Measure(this);
            if (s == Size) return;
            Size = s;
            Parent?.PerformLayout();
        }

        protected override void OnParentChanged(EventArgs e) { base.OnParentChanged(e); Sync(); }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); Measure(); }
        protected override void OnLayout(LayoutEventArgs levent) { base.OnLayout(levent); Item.LayoutHost(this); Measure(); }
        protected override void OnMouseEnter(EventArgs e) { base.OnMouseEnter(e); _hot = true; Invalidate(); }
        protected override void OnMouseLeave(EventArgs e) { base.OnMouseLeave(e); _hot = false; Invalidate(); }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Left && ClientRectangle.Contains(e.Location)) Item.HostClicked(this, e.Location);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (Item.Checked)
                using (var b = new SolidBrush(Color.FromArgb(204, 224, 247))) e.Graphics.FillRectangle(b, ClientRectangle);
            else if (_hot && Item is RibbonButton)
                using (var b = new SolidBrush(Color.FromArgb(232, 239, 247))) e.Graphics.FillRectangle(b, ClientRectangle);
            Item.Draw(e.Graphics, this);
        }
    }

    public abstract class RibbonItem : Component
    {
        public enum RibbonItemTextAlignment { Left, Right, Center }

        string _text, _toolTip;
        Image _image;
        bool _enabled = true, _visible = true, _checked;
        RibbonElementSizeMode _minSize, _maxSize;
        RibbonItemTextAlignment _align;
        internal ItemHost Host;

        public event EventHandler Click;

        public string Name { get; set; }
        public object Tag { get; set; }
        public string Text { get => _text; set { _text = value; Changed(); } }
        public Image Image { get => _image; set { _image = value; Changed(); } }
        public string ToolTip { get => _toolTip; set { _toolTip = value; Changed(); } }
        public bool Enabled { get => _enabled; set { _enabled = value; Changed(); } }
        public bool Visible { get => _visible; set { _visible = value; Changed(); } }
        public bool Checked { get => _checked; set { _checked = value; Changed(); } }
        public RibbonElementSizeMode MinSizeMode { get => _minSize; set { _minSize = value; Changed(); } }
        public RibbonElementSizeMode MaxSizeMode { get => _maxSize; set { _maxSize = value; Changed(); } }
        public RibbonItemTextAlignment TextAlignment { get => _align; set { _align = value; Changed(); } }

        /// <summary>Raises Click, as a mouse click on the item does.</summary>
        public void PerformClick() { if (_enabled) Click?.Invoke(this, EventArgs.Empty); }

        /// <summary>
        /// The item always takes its largest allowed size: MaxSizeMode, or Large when that is None,
        /// raised to MinSizeMode if that is larger. Unlike the library, it never steps down as the
        /// ribbon narrows.
        /// </summary>
        internal RibbonElementSizeMode PanelMode
        {
            get
            {
                var m = _maxSize == RibbonElementSizeMode.None ? RibbonElementSizeMode.Large : _maxSize;
                return _minSize > m ? _minSize : m;
            }
        }

        internal virtual void Changed() => Host?.Sync();
        internal ItemHost GetHost() => Host ?? (Host = new ItemHost(this));
        internal virtual Size Measure(ItemHost h) => new Size(TextWidth(_text, h.Font) + 6, 22);
        internal virtual void SyncHost(ItemHost h) { }
        internal virtual void LayoutHost(ItemHost h) { }
        internal virtual void HostClicked(ItemHost h, Point p) => PerformClick();
        /// <summary>
        /// In drop-downs and the orb menu, any item without its own menu form, text boxes and combo
        /// boxes included, becomes a plain label with its Text. It cannot be edited or clicked
        /// there, unlike the library, which hosts the items themselves.
        /// </summary>
        internal virtual void AddToMenu(ToolStripItemCollection items) => items.Add(new ToolStripLabel(_text));
        internal virtual void Draw(Graphics g, ItemHost h) => DrawText(g, h, new Rectangle(3, 0, h.Width - 3, h.Height));

        internal void DrawText(Graphics g, ItemHost h, Rectangle r)
        {
            var flags = TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis
                | (_align == RibbonItemTextAlignment.Center ? TextFormatFlags.HorizontalCenter : _align == RibbonItemTextAlignment.Right ? TextFormatFlags.Right : TextFormatFlags.Left);
            TextRenderer.DrawText(g, _text, h.Font, r, h.Enabled ? h.ForeColor : SystemColors.GrayText, flags);
        }

        internal static int TextWidth(string s, Font f) => string.IsNullOrEmpty(s) ? 0 : TextRenderer.MeasureText(s, f).Width;
    }

    public class RibbonButton : RibbonItem
    {
        Image _small, _large;
        RibbonButtonStyle _style;
        RibbonArrowDirection _arrow = RibbonArrowDirection.Down;
        ContextMenuStrip _menu;

        public RibbonButton() { DropDownItems = new RibbonCollection<RibbonItem> { Changed = Changed }; }
        public RibbonCollection<RibbonItem> DropDownItems { get; }
        public Image SmallImage { get => _small; set { _small = value; Changed(); } }
        public Image LargeImage { get => _large; set { _large = value; Changed(); } }
        public RibbonButtonStyle Style { get => _style; set { _style = value; Changed(); } }
        public RibbonArrowDirection DropDownArrowDirection { get => _arrow; set { _arrow = value; Changed(); } }

        bool HasDropDown => _style == RibbonButtonStyle.DropDown || _style == RibbonButtonStyle.SplitDropDown || DropDownItems.Count > 0;
        Image Small => _small ?? Image ?? _large;
        internal virtual string MenuText => Text;

        internal override Size Measure(ItemHost h)
        {
            int tw = TextWidth(Text, h.Font), arrow = HasDropDown ? 10 : 0;
            switch (h.Mode)
            {
                case RibbonElementSizeMode.Large: return new Size(Math.Max(44, Math.Min(tw, 80) + 10), Ribbon.LargeHeight(h.Font));
                case RibbonElementSizeMode.Medium: return new Size((Small != null ? 24 : 6) + tw + arrow + 4, 22);
                default: return Small == null && tw > 0 ? new Size(tw + 8 + arrow, 22) : new Size(22 + arrow, 22);
            }
        }

        internal override void Draw(Graphics g, ItemHost h)
        {
            var color = h.Enabled ? h.ForeColor : SystemColors.GrayText;
            if (h.Mode == RibbonElementSizeMode.Large)
            {
                var img = _large ?? Image ?? _small;
                if (img != null) g.DrawImage(img, new Rectangle((h.Width - 32) / 2, 3, 32, 32));
                using (var b = new SolidBrush(color))
                using (var f = new StringFormat { Alignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisWord, FormatFlags = StringFormatFlags.LineLimit })
                    g.DrawString(Text, h.Font, b, new RectangleF(1, 37, h.Width - 2, 2 * Ribbon.LineHeight(h.Font) + 1), f);
                if (HasDropDown) DrawArrow(g, h.Width / 2, h.Height - 4, color);
                return;
            }
            int x = 3, arrow = HasDropDown ? 10 : 0;
            if (Small != null) { g.DrawImage(Small, new Rectangle(3, 3, 16, 16)); x = 22; }
            if (h.Mode == RibbonElementSizeMode.Medium || Small == null) DrawText(g, h, new Rectangle(x, 0, h.Width - x - arrow, h.Height));
            if (HasDropDown) DrawArrow(g, h.Width - 6, h.Height / 2, color);
        }

        void DrawArrow(Graphics g, int x, int y, Color color)
        {
            Point[] p;
            switch (_arrow)
            {
                case RibbonArrowDirection.Up: p = new[] { new Point(x - 3, y + 2), new Point(x + 3, y + 2), new Point(x, y - 1) }; break;
                case RibbonArrowDirection.Right: p = new[] { new Point(x - 1, y - 3), new Point(x - 1, y + 3), new Point(x + 2, y) }; break;
                case RibbonArrowDirection.Left: p = new[] { new Point(x + 2, y - 3), new Point(x + 2, y + 3), new Point(x - 1, y) }; break;
                default: p = new[] { new Point(x - 3, y - 1), new Point(x + 3, y - 1), new Point(x, y + 2) }; break;
            }
            using (var b = new SolidBrush(color)) g.FillPolygon(b, p);
        }

        internal override void HostClicked(ItemHost h, Point p)
        {
            bool onArrow = h.Mode == RibbonElementSizeMode.Large ? p.Y > h.Height - 12 : p.X > h.Width - 12;
            if (HasDropDown && (_style != RibbonButtonStyle.SplitDropDown || onArrow)) ShowDropDown(h);
            else PerformClick();
        }

        void ShowDropDown(Control h)
        {
            var menu = _menu ?? (_menu = new ContextMenuStrip());
            menu.Items.Clear();
            foreach (var it in DropDownItems) if (it.Visible) it.AddToMenu(menu.Items);
            if (menu.Items.Count == 0) return;
            switch (_arrow)
            {
                case RibbonArrowDirection.Right: menu.Show(h, new Point(h.Width, 0), ToolStripDropDownDirection.Right); break;
                case RibbonArrowDirection.Left: menu.Show(h, new Point(0, 0), ToolStripDropDownDirection.Left); break;
                case RibbonArrowDirection.Up: menu.Show(h, new Point(0, 0), ToolStripDropDownDirection.AboveRight); break;
                default: menu.Show(h, new Point(0, h.Height), ToolStripDropDownDirection.BelowRight); break;
            }
        }

        internal override void AddToMenu(ToolStripItemCollection items)
        {
            var mi = new ToolStripMenuItem(MenuText, Small) { Enabled = Enabled, Checked = Checked, ToolTipText = ToolTip };
            mi.Click += (s, e) => PerformClick();
            foreach (var it in DropDownItems) if (it.Visible) it.AddToMenu(mi.DropDownItems);
            items.Add(mi);
        }
    }

    public class RibbonDescriptionMenuItem : RibbonButton
    {
        string _description;
        public string Description { get => _description; set { _description = value; Changed(); } }
        /// <summary>
        /// The description is only appended as a second line of the same menu text, with none of
        /// the library's separate styling.
        /// </summary>
        internal override string MenuText => string.IsNullOrEmpty(_description) ? Text : Text + "\n" + _description;
    }

    public class RibbonOrbMenuItem : RibbonButton { }
    public class RibbonOrbOptionButton : RibbonButton { }

    public class RibbonSeparator : RibbonItem
    {
        internal override Size Measure(ItemHost h) => new Size(6, h.Mode == RibbonElementSizeMode.Large ? Ribbon.LargeHeight(h.Font) : 22);
        internal override void Draw(Graphics g, ItemHost h) => g.DrawLine(Pens.LightGray, 3, 3, 3, h.Height - 4);
        internal override void HostClicked(ItemHost h, Point p) { }
        internal override void AddToMenu(ToolStripItemCollection items) => items.Add(new ToolStripSeparator());
    }

    public class RibbonLabel : RibbonItem
    {
        internal override void HostClicked(ItemHost h, Point p) { }
    }

    public class RibbonTextBox : RibbonItem
    {
        string _textBoxText = "";
        int _textBoxWidth = 100;
        internal bool Syncing;

        public event EventHandler TextBoxTextChanged;

        public string TextBoxText
        {
            get => _textBoxText;
            set { _textBoxText = value ?? ""; if (Host != null) SyncHost(Host); TextBoxTextChanged?.Invoke(this, EventArgs.Empty); }
        }

        public int TextBoxWidth { get => _textBoxWidth; set { _textBoxWidth = value; Changed(); } }

        int LabelWidth(ItemHost h) => string.IsNullOrEmpty(Text) ? 0 : TextWidth(Text, h.Font) + 6;
        internal virtual Control CreateEditor() => new TextBox();
        internal virtual void EditorChanged(Control c) { if (c.Text != _textBoxText) TextBoxText = c.Text; }
        internal virtual void SyncEditor(Control c) { if (c.Text != _textBoxText) c.Text = _textBoxText; }

        Control Editor(ItemHost h)
        {
            if (h.Controls.Count > 0) return h.Controls[0];
            var c = CreateEditor();
            c.TextChanged += (s, e) => { if (!Syncing) EditorChanged(c); };
            h.Controls.Add(c);
            return c;
        }

        internal override Size Measure(ItemHost h) => new Size(LabelWidth(h) + _textBoxWidth + 2, 24);
        internal override void LayoutHost(ItemHost h) => Editor(h).SetBounds(LabelWidth(h), 1, _textBoxWidth, 22);
        internal override void HostClicked(ItemHost h, Point p) { }
        internal override void Draw(Graphics g, ItemHost h) => DrawText(g, h, new Rectangle(2, 0, LabelWidth(h), h.Height));

        internal override void SyncHost(ItemHost h)
        {
            var c = Editor(h);
            Syncing = true;
            try { SyncEditor(c); } finally { Syncing = false; }
        }
    }

    public class RibbonComboBox : RibbonTextBox
    {
        RibbonItem _selected;
        bool _listChanged = true;

        public RibbonComboBox()
        {
            DropDownItems = new RibbonCollection<RibbonItem> { Changed = () => { _listChanged = true; if (Host != null) SyncHost(Host); } };
        }

        public RibbonCollection<RibbonItem> DropDownItems { get; }

        /// <summary>Setting it puts the item's text in the box, which raises TextBoxTextChanged.</summary>
        public RibbonItem SelectedItem
        {
            get => _selected;
            set { _selected = value; TextBoxText = value?.Text ?? ""; }
        }

        public int SelectedIndex
        {
            get => _selected == null ? -1 : DropDownItems.IndexOf(_selected);
            set => SelectedItem = value >= 0 && value < DropDownItems.Count ? DropDownItems[value] : null;
        }

        /// <summary>
        /// The list is a standard WinForms ComboBox showing only each drop-down item's Text. Images
        /// and other properties of DropDownItems do not appear in it, unlike the library's own
        /// drawn list.
        /// </summary>
        internal override Control CreateEditor()
        {
            var cb = new ComboBox { DropDownStyle = ComboBoxStyle.DropDown };
            cb.SelectedIndexChanged += (s, e) =>
            {
                if (!Syncing && cb.SelectedIndex >= 0 && cb.SelectedIndex < DropDownItems.Count) SelectedItem = DropDownItems[cb.SelectedIndex];
            };
            return cb;
        }

        internal override void EditorChanged(Control c)
        {
            // A pick from the list is handled by SelectedIndexChanged; typed text goes to TextBoxText.
            var cb = (ComboBox)c;
            if (cb.SelectedIndex >= 0 && cb.SelectedIndex < DropDownItems.Count && DropDownItems[cb.SelectedIndex].Text == cb.Text) return;
            base.EditorChanged(c);
        }

        internal override void SyncEditor(Control c)
        {
            var cb = (ComboBox)c;
            if (_listChanged)
            {
                _listChanged = false;
                cb.BeginUpdate();
                cb.Items.Clear();
                foreach (var it in DropDownItems) cb.Items.Add(it.Text ?? "");
                cb.EndUpdate();
            }
            int i = SelectedIndex;
            if (i >= 0 && DropDownItems[i].Text == TextBoxText) { if (cb.SelectedIndex != i) cb.SelectedIndex = i; }
            else if (cb.Text != TextBoxText) cb.Text = TextBoxText;
        }
    }

    /// <summary>Lays out a group's items side by side, in compact size.</summary>
    static class ItemRow
    {
        internal static void Sync(ItemHost h, RibbonCollection<RibbonItem> items)
        {
            h.SuspendLayout();
            h.Controls.Clear();
            foreach (var it in items) h.Controls.Add(it.GetHost());
            h.ResumeLayout(true);
        }

        internal static Size Measure(RibbonCollection<RibbonItem> items)
        {
            int w = 2;
            foreach (var it in items) if (it.Visible && it.Host != null) w += it.Host.Width;
            return new Size(Math.Max(w + 2, 10), 24);
        }

        internal static void Layout(RibbonCollection<RibbonItem> items)
        {
            int x = 2;
            foreach (var it in items)
            {
                if (!it.Visible || it.Host == null) continue;
                var loc = new Point(x, 1);
                if (it.Host.Location != loc) it.Host.Location = loc;
                x += it.Host.Width;
            }
        }
    }

    public class RibbonItemGroup : RibbonItem
    {
        public RibbonItemGroup() { Items = new RibbonCollection<RibbonItem> { Changed = Changed }; }
        public RibbonCollection<RibbonItem> Items { get; }
        internal override Size Measure(ItemHost h) => ItemRow.Measure(Items);
        internal override void SyncHost(ItemHost h) => ItemRow.Sync(h, Items);
        internal override void LayoutHost(ItemHost h) => ItemRow.Layout(Items);
        internal override void HostClicked(ItemHost h, Point p) { }
        internal override void Draw(Graphics g, ItemHost h) => g.DrawRectangle(Pens.Gainsboro, 0, 0, h.Width - 1, h.Height - 1);
    }

    /// <summary>
    /// The buttons sit in one framed row at compact size. There is no gallery scrolling or
    /// drop-down of further buttons as in the library.
    /// </summary>
    public class RibbonButtonList : RibbonItem
    {
        public RibbonButtonList() { Buttons = new RibbonCollection<RibbonItem> { Changed = Changed }; }
        public RibbonCollection<RibbonItem> Buttons { get; }
        internal override Size Measure(ItemHost h) => ItemRow.Measure(Buttons);
        internal override void SyncHost(ItemHost h) => ItemRow.Sync(h, Buttons);
        internal override void LayoutHost(ItemHost h) => ItemRow.Layout(Buttons);
        internal override void HostClicked(ItemHost h, Point p) { }
        internal override void Draw(Graphics g, ItemHost h) => g.DrawRectangle(Pens.Gainsboro, 0, 0, h.Width - 1, h.Height - 1);
    }

    /// <summary>Items shown in the ribbon's header, beside the orb.</summary>
    public class RibbonQuickAccessToolbar : RibbonItem
    {
        readonly Ribbon _owner;

        internal RibbonQuickAccessToolbar(Ribbon owner)
        {
            _owner = owner;
            Items = new RibbonCollection<RibbonItem> { Added = it => owner.Controls.Add(it.GetHost()), Changed = Changed };
        }

        public RibbonCollection<RibbonItem> Items { get; }
        /// <summary>
        /// DropDownButtonVisible is stored but has no effect: no customize button is ever drawn in
        /// the header, unlike the library's toolbar.
        /// </summary>
        public bool DropDownButtonVisible { get; set; } = true;
        internal override void Changed() { _owner?.PerformLayout(); _owner?.Invalidate(); }
    }

    /// <summary>The orb's menu: its menu items, then the recent items, then the option buttons.</summary>
    public class RibbonOrbDropDown : ContextMenuStrip
    {
        public RibbonOrbDropDown()
        {
            MenuItems = new RibbonCollection<RibbonItem>();
            RecentItems = new RibbonCollection<RibbonItem>();
            OptionItems = new RibbonCollection<RibbonItem>();
        }

        public RibbonCollection<RibbonItem> MenuItems { get; }
        public RibbonCollection<RibbonItem> RecentItems { get; }
        public RibbonCollection<RibbonItem> OptionItems { get; }
        /// <summary>
        /// BorderRoundness is stored but unused, since the menu is a plain ContextMenuStrip with
        /// its usual corners.
        /// </summary>
        public int BorderRoundness { get; set; }

        internal void ShowFrom(Control c, Point p)
        {
            Items.Clear();
            // Menu, recent and option items all go into one vertical list split by separators. The
            // library instead shows recent items in a column of their own and option buttons along
            // the bottom.
            foreach (var list in new[] { MenuItems, RecentItems, OptionItems })
            {
                if (list.Count > 0 && Items.Count > 0) Items.Add(new ToolStripSeparator());
                foreach (var it in list) if (it.Visible) it.AddToMenu(Items);
            }
            if (Items.Count > 0) Show(c, p);
        }
    }
}
