// Stand-in for DevExpress.XtraLayout.LayoutControl (DevExpress is not served): a panel that lays its controls out
// from the Root item tree. A group's items fall into rows (or columns) by their designer Location and Size, scaled
// with the form's font; hidden items and collapsed groups take no room; room left over goes to empty space or to the
// items that grow, room missing is taken from empty space, then from the items that shrink (the rest is scrolled
// when AutoScroll). It shows and hides the controls by their items' Visibility / ContentVisible (and their groups'
// Visibility / Expanded, tabbed groups' selected page, HiddenItems) and draws the item captions, group caption bars
// (click to expand or collapse) and tab rows (click to select).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraLayout
{
    public class LayoutControl : Panel, ISupportInitialize
    {
        private const int HeaderHeight = 22;
        private readonly HashSet<Control> hiddenByLayout = new HashSet<Control>();
        private readonly List<KeyValuePair<Rectangle, Action>> hotSpots = new List<KeyValuePair<Rectangle, Action>>();
        private readonly Dictionary<BaseLayoutItem, Rectangle> cells = new Dictionary<BaseLayoutItem, Rectangle>();
        private LayoutControlGroup root;
        private int initCount;
        private bool arranging;
        /// <summary>The form's font scaling, which the designer sizes of the items take as the controls do.</summary>
        private SizeF scale = new SizeF(1, 1);

        public LayoutControl()
        {
            HiddenItems = new LayoutItemCollection(null);
            DoubleBuffered = true;
            ResizeRedraw = true;
            AutoScroll = true;
        }

        public LayoutControlGroup Root
        {
            get => root;
            set
            {
                root = value;
                if (root != null) root.Owner = this;
                UpdateItems();
            }
        }

        public LayoutItemCollection HiddenItems { get; }
        public bool AllowCustomization { get; set; }
        public CustomizationFormOptions OptionsCustomizationForm { get; } = new CustomizationFormOptions();
        public FocusOptions OptionsFocus { get; } = new FocusOptions();
        public ViewOptions OptionsView { get; } = new ViewOptions();

        public void BeginInit() => initCount++;

        public void EndInit()
        {
            if (initCount > 0) initCount--;
            UpdateItems();
        }

        /// <summary>Shows or hides each item's control as the item tree says, lays the items out and redraws the captions.</summary>
        private bool applied;

        internal void UpdateItems()
        {
            if (initCount > 0 || root == null) return;
            Apply(root, true);
            foreach (BaseLayoutItem item in HiddenItems) Apply(item, false);
            applied = true;
            Arrange();
            Invalidate();
        }

        private void Apply(BaseLayoutItem item, bool shown)
        {
            shown &= item.IsShown;
            if (item is LayoutControlItem li) SetShown(li.Control, shown && li.ContentVisible);
            else if (item is LayoutControlGroup g) foreach (BaseLayoutItem child in g.Items) Apply(child, shown && g.Expanded);
            else if (item is TabbedControlGroup t) foreach (BaseLayoutItem page in t.TabPages) Apply(page, shown && page == SelectedPage(t));
        }

        /// <summary>Hides a control, or shows again one this layout hid (never one the code hid itself). At the first
        /// layout the controls of shown items are shown, whatever the designer left in their Visible.</summary>
        private void SetShown(Control c, bool shown)
        {
            if (c == null) return;
            if (!shown)
            {
                c.Visible = false;
                hiddenByLayout.Add(c);
            }
            else if (hiddenByLayout.Remove(c) || !applied) c.Visible = true;
        }

        /// <summary>Lays the Root tree out over the client area, or over the room its items need at the least
        /// (scrolled when AutoScroll).</summary>
        private void Arrange()
        {
            if (initCount > 0 || root == null || arranging) return;
            arranging = true;
            // Twice: a scroll bar the first pass shows or hides changes the room (in the display rectangle under Mono).
            for (int pass = 0; pass < 2; pass++)
            {
                var room = new Size(Math.Min(ClientSize.Width, DisplayRectangle.Width), Math.Min(ClientSize.Height, DisplayRectangle.Height));
                int floor = AutoScroll ? 2 : 3;
                var r = new Rectangle(0, 0, Math.Max(room.Width, Measure(root, false).Sizes[floor]), Math.Max(room.Height, Measure(root, true).Sizes[floor]));
                if (AutoScroll) AutoScrollMinSize = new Size(r.Width > room.Width ? r.Width : 0, r.Height > room.Height ? r.Height : 0);
                cells.Clear();
                ArrangeItem(root, r);
            }
            arranging = false;
        }

        /// <summary>What a run of items asks along one axis: its sizes (designer size; when its empty space items
        /// give room; when its items shrink to their constraints; when the hosted controls shrink to their
        /// MinimumSize), and whether it (or an empty space item in it) takes more room.</summary>
        private struct Extent
        {
            public bool Shown, Grows, SpaceGrows;
            public int[] Sizes;
        }

        /// <summary>Splits a group's items into rows (or, failing a full-width cut, columns) from their designer
        /// Location/Size; null for one item.</summary>
        private static List<List<BaseLayoutItem>> Split(IList<BaseLayoutItem> items, out bool rows)
        {
            rows = true;
            if (items.Count < 2) return null;
            foreach (bool r in new[] { true, false })
            {
                rows = r;
                var parts = new List<List<BaseLayoutItem>>();
                int end = int.MinValue;
                foreach (BaseLayoutItem item in items.OrderBy(i => r ? i.Location.Y : i.Location.X))
                {
                    if ((r ? item.Location.Y : item.Location.X) >= end) parts.Add(new List<BaseLayoutItem>());
                    parts[parts.Count - 1].Add(item);
                    end = Math.Max(end, r ? item.Location.Y + item.Size.Height : item.Location.X + item.Size.Width);
                }
                if (parts.Count > 1) return parts;
            }
            return items.OrderBy(i => i.Location.Y).Select(i => new List<BaseLayoutItem> { i }).ToList();
        }

        /// <summary>A run's extent: parts laid along the axis add up, parts side by side take the largest and grow
        /// only if all grow.</summary>
        private Extent Measure(IList<BaseLayoutItem> items, bool vertical)
        {
            List<List<BaseLayoutItem>> parts = Split(items, out bool rows);
            if (parts == null) return items.Count == 0 ? new Extent { Sizes = new int[4] } : Measure(items[0], vertical);
            var e = new Extent { Sizes = new int[4] };
            foreach (List<BaseLayoutItem> part in parts)
            {
                Extent p = Measure(part, vertical);
                if (!p.Shown) continue;
                if (rows == vertical)
                {
                    for (int i = 0; i < 4; i++) e.Sizes[i] += p.Sizes[i];
                    e.Grows |= p.Grows;
                    e.SpaceGrows |= p.SpaceGrows;
                }
                else
                {
                    for (int i = 0; i < 4; i++) e.Sizes[i] = Math.Max(e.Sizes[i], p.Sizes[i]);
                    e.Grows = p.Grows && (e.Grows || !e.Shown);
                    e.SpaceGrows = e.Grows && (e.SpaceGrows || p.SpaceGrows);
                }
                e.Shown = true;
            }
            return e;
        }

        /// <summary>A hidden item takes no room, a collapsed group its caption bar, a group its items and frame; a
        /// cell its (scaled) designer size within its constraints or its control's limits, fixed for a one-line
        /// editor and across a splitter.</summary>
        private Extent Measure(BaseLayoutItem item, bool vertical)
        {
            if (!item.IsShown) return new Extent { Sizes = new int[4] };
            Size chrome = Chrome(item, out IList<BaseLayoutItem> content);
            if (content != null)
            {
                if (vertical && item is LayoutControlGroup g && !g.Expanded) return new Extent { Shown = true, Sizes = new[] { HeaderHeight, HeaderHeight, HeaderHeight, HeaderHeight } };
                Extent e = Measure(content, vertical);
                int c = vertical ? chrome.Height : chrome.Width;
                return new Extent { Shown = true, Grows = e.Grows, SpaceGrows = e.SpaceGrows, Sizes = e.Sizes.Select(x => x + c).ToArray() };
            }
            int size = Scaled(item.Size, vertical);
            Control control = (item as LayoutControlItem)?.Control;
            int pad = vertical ? item.Padding.Top + item.Padding.Bottom : item.Padding.Left + item.Padding.Right;
            int min = 0, max = 0, hosted = 0;
            if (item.SizeConstraintsType == SizeConstraintsType.Custom)
            {
                min = Scaled(item.MinSize, vertical);
                max = Scaled(item.MaxSize, vertical);
            }
            else if (control != null)
            {
                min = pad + (!vertical && control is Label ? TextRenderer.MeasureText(control.Text, control.Font).Width : 0);
                hosted = pad + Along(control.MinimumSize, vertical);
                max = Along(control.MaximumSize, vertical) > 0 ? pad + Along(control.MaximumSize, vertical) : 0;
            }
            if (max > 0) size = Math.Min(size, max);
            if (item is SplitterItem && size < Scaled(item.Size, !vertical) || vertical && (control is CheckBox || control is Label || control is UpDownBase || control is XtraEditors.TextEdit t && !t.Multiline)) min = max = size;
            hosted = Math.Min(hosted, size);
            min = Math.Min(Math.Max(min, hosted), size);
            bool grows = max == 0;
            return new Extent { Shown = true, Grows = grows, SpaceGrows = grows && item is EmptySpaceItem, Sizes = new[] { size, item is EmptySpaceItem ? min : size, hosted > pad ? size : min, min } };
        }

        private int Scaled(Size size, bool vertical) => (int)Math.Round(vertical ? size.Height * scale.Height : size.Width * scale.Width);

        private static int Along(Size size, bool vertical) => vertical ? size.Height : size.Width;

        /// <summary>The room a group's (or tabbed group's) frame, caption or tabs take round its content
        /// (null for a cell); the content starts at Chrome's left/top part, see ContentOrigin.</summary>
        private Size Chrome(BaseLayoutItem item, out IList<BaseLayoutItem> content)
        {
            content = null;
            if (item is TabbedControlGroup t)
            {
                LayoutControlGroup page = SelectedPage(t);
                content = page == null ? new BaseLayoutItem[0] : new BaseLayoutItem[] { page };
                return new Size(t.Padding.Left + t.Padding.Right + 6, t.Padding.Top + t.Padding.Bottom + HeaderHeight + 3);
            }
            if (!(item is LayoutControlGroup g)) return Size.Empty;
            content = g.Items;
            Point o = ContentOrigin(g);
            bool framed = IsFramed(g);
            return new Size(o.X + g.Padding.Right + (framed ? 3 : 0), o.Y + g.Padding.Bottom + (framed ? 3 : 0));
        }

        /// <summary>Where a group's (or tabbed group's) items start from its top left: inside its padding, border,
        /// caption or tabs.</summary>
        private Point ContentOrigin(BaseLayoutItem container)
        {
            if (container is TabbedControlGroup t) return new Point(t.Padding.Left + 3, t.Padding.Top + HeaderHeight + 3);
            var g = (LayoutControlGroup)container;
            bool framed = IsFramed(g);
            return new Point(g.Padding.Left + (framed ? 3 : 0), g.Padding.Top + (framed ? (g.TextVisible ? HeaderHeight + 2 : 3) : 0));
        }

        /// <summary>Gives each shown part of a run its designer size, then the room left over to the parts that
        /// grow, or the room missing first from empty space, then from the parts that can shrink.</summary>
        private void Arrange(IList<BaseLayoutItem> items, Rectangle r)
        {
            List<List<BaseLayoutItem>> parts = Split(items, out bool rows);
            if (parts == null)
            {
                if (items.Count == 1) ArrangeItem(items[0], r);
                return;
            }
            Extent[] e = parts.Select(p => Measure(p, rows)).ToArray();
            int[] sizes = e.Select(p => p.Sizes[0]).ToArray();
            int extra = (rows ? r.Height : r.Width) - sizes.Sum();
            bool space = e.Any(p => p.SpaceGrows);
            if (extra > 0) Share(sizes, i => (space ? e[i].SpaceGrows : e[i].Grows) ? Math.Max(1, e[i].Sizes[0]) : 0, extra);
            for (int step = 1; step < 4 && extra < 0; step++)
            {
                int give = Math.Min(-extra, e.Sum(p => p.Sizes[step - 1] - p.Sizes[step]));
                Share(sizes, i => e[i].Sizes[step - 1] - e[i].Sizes[step], -give);
                extra += give;
            }
            int pos = rows ? r.Y : r.X;
            for (int i = 0; i < parts.Count; i++)
            {
                if (!e[i].Shown) continue;
                Arrange(parts[i], rows ? new Rectangle(r.X, pos, r.Width, sizes[i]) : new Rectangle(pos, r.Y, sizes[i], r.Height));
                pos += sizes[i];
            }
        }

        /// <summary>Adds amount to sizes in proportion to the weights.</summary>
        private static void Share(int[] sizes, Func<int, int> weight, int amount)
        {
            long total = 0, sum = 0;
            for (int i = 0; i < sizes.Length; i++) total += weight(i);
            for (int i = 0, done = 0; i < sizes.Length && total > 0; i++)
            {
                sum += weight(i);
                int next = (int)(amount * sum / total);
                sizes[i] += next - done;
                done = next;
            }
        }

        /// <summary>Records an item's cell, lays a group's items out inside its frame and puts a cell's control in
        /// the room its padding and caption leave.</summary>
        private void ArrangeItem(BaseLayoutItem item, Rectangle r)
        {
            cells[item] = r;
            Size chrome = Chrome(item, out IList<BaseLayoutItem> content);
            if (content != null)
            {
                if (item is LayoutControlGroup g && !g.Expanded) return;
                Point o = ContentOrigin(item);
                Arrange(content, new Rectangle(r.X + o.X, r.Y + o.Y, r.Width - chrome.Width, r.Height - chrome.Height));
                return;
            }
            if (!(item is LayoutControlItem li) || li.Control == null || li.Control.Parent != this || li.Control.Dock != DockStyle.None) return;
            r = Rectangle.FromLTRB(r.Left + li.Padding.Left, r.Top + li.Padding.Top, r.Right - li.Padding.Right, r.Bottom - li.Padding.Bottom);
            if (li.TextVisible && !string.IsNullOrEmpty(li.Text))
            {
                int width = CaptionWidth(li) + li.TextToControlDistance;
                if (li.TextLocation == Locations.Top) r = Rectangle.FromLTRB(r.Left, r.Top + TextRenderer.MeasureText(li.Text, Font).Height + 2, r.Right, r.Bottom);
                else if (li.TextLocation == Locations.Right) r.Width -= width;
                else r = Rectangle.FromLTRB(r.Left + width, r.Top, r.Right, r.Bottom);
            }
            r.Offset(AutoScrollPosition);
            // A label that wraps to its width keeps the height it takes.
            bool fits = (li.Control as XtraEditors.LabelControl)?.AutoSizeMode == XtraEditors.LabelAutoSizeMode.Vertical;
            li.Control.SetBounds(r.X, r.Y, Math.Max(0, r.Width), Math.Max(0, r.Height), fits ? BoundsSpecified.Location | BoundsSpecified.Width : BoundsSpecified.All);
        }

        /// <summary>An item's caption width: the text's own when AutoSize, else its (scaled) TextSize if set.</summary>
        private int CaptionWidth(LayoutControlItem item) =>
            item.TextSize.Width > 0 && item.TextAlignMode != TextAlignModeItem.AutoSize ? Scaled(item.TextSize, false) : TextRenderer.MeasureText(item.Text, Font).Width;

        private bool IsFramed(LayoutControlGroup group) => group.GroupBordersVisible && group != root && !(group.ParentItem is TabbedControlGroup);

        private static LayoutControlGroup SelectedPage(TabbedControlGroup t)
        {
            if (t.SelectedTabPage != null && t.SelectedTabPage.IsShown) return t.SelectedTabPage;
            foreach (BaseLayoutItem page in t.TabPages) if (page.IsShown) return page as LayoutControlGroup;
            return null;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            hotSpots.Clear();
            if (root != null) Paint(e.Graphics, root);
        }

        /// <summary>Draws an item and its children.</summary>
        private void Paint(Graphics g, BaseLayoutItem item)
        {
            if (!item.IsShown || !cells.TryGetValue(item, out Rectangle bounds)) return;
            bounds.Offset(AutoScrollPosition);
            if (item is LayoutControlItem li) PaintCaption(g, li);
            else if (item is LayoutControlGroup group)
            {
                bool framed = IsFramed(group);
                if (framed && group.TextVisible)
                {
                    var header = new Rectangle(bounds.X, bounds.Y, bounds.Width, HeaderHeight);
                    using (var brush = new SolidBrush(ControlPaint.Light(BackColor, -0.1f))) g.FillRectangle(brush, header);
                    string text = (group.ExpandButtonVisible ? (group.Expanded ? "\u25BE " : "\u25B8 ") : "") + group.Text;
                    TextRenderer.DrawText(g, text, Font, Rectangle.Inflate(header, -4, 0), ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
                    if (group.ExpandButtonVisible) hotSpots.Add(new KeyValuePair<Rectangle, Action>(header, () => group.Expanded = !group.Expanded));
                }
                if (!group.Expanded) bounds.Height = HeaderHeight;
                if (framed) ControlPaint.DrawBorder(g, bounds, SystemColors.ControlDark, ButtonBorderStyle.Solid);
                if (!group.Expanded) return;
                foreach (BaseLayoutItem child in group.Items) Paint(g, child);
            }
            else if (item is TabbedControlGroup tabbed)
            {
                LayoutControlGroup selected = SelectedPage(tabbed);
                int x = bounds.X + tabbed.Padding.Left;
                int y = bounds.Y + tabbed.Padding.Top;
                foreach (BaseLayoutItem page in tabbed.TabPages)
                {
                    if (!page.IsShown) continue;
                    var tab = new Rectangle(x, y, TextRenderer.MeasureText(page.Text, Font).Width + 16, HeaderHeight);
                    if (page == selected) g.FillRectangle(SystemBrushes.Window, tab);
                    ControlPaint.DrawBorder(g, tab, SystemColors.ControlDark, ButtonBorderStyle.Solid);
                    TextRenderer.DrawText(g, page.Text, Font, tab, ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter);
                    BaseLayoutItem p = page;
                    hotSpots.Add(new KeyValuePair<Rectangle, Action>(tab, () => tabbed.SelectedTabPage = p as LayoutControlGroup));
                    x = tab.Right + 2;
                }
                if (selected != null) Paint(g, selected);
            }
        }

        /// <summary>Draws an item's Text beside (or above) its control, from where the control stands.</summary>
        private void PaintCaption(Graphics g, LayoutControlItem item)
        {
            Control c = item.Control;
            if (!item.TextVisible || string.IsNullOrEmpty(item.Text) || c == null || c.Parent != this) return;
            Size size = TextRenderer.MeasureText(item.Text, Font);
            int width = CaptionWidth(item);
            Rectangle r;
            TextFormatFlags flags = TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis;
            switch (item.TextLocation)
            {
                case Locations.Top:
                    r = new Rectangle(c.Left, c.Top - size.Height - 2, Math.Max(c.Width, width), size.Height);
                    break;
                case Locations.Right:
                    r = new Rectangle(c.Right + item.TextToControlDistance, c.Top, width, c.Height);
                    break;
                default:
                    r = new Rectangle(c.Left - item.TextToControlDistance - width, c.Top, width, c.Height);
                    break;
            }
            TextRenderer.DrawText(g, item.Text, Font, r, Enabled ? ForeColor : SystemColors.GrayText, flags);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            foreach (var spot in hotSpots.ToArray())
                if (spot.Key.Contains(e.Location))
                {
                    spot.Value();
                    return;
                }
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            e.Control.LocationChanged += (s, a) => Invalidate();
            e.Control.VisibleChanged += (s, a) => Invalidate();
        }

        protected override void ScaleControl(SizeF factor, BoundsSpecified specified)
        {
            scale = new SizeF(scale.Width * factor.Width, scale.Height * factor.Height);
            base.ScaleControl(factor, specified);
            // Windows Forms scales a control's size limits with it, Mono leaves them: the items' limits follow the items.
            if (Type.GetType("Mono.Runtime") == null) return;
            foreach (Control c in Controls)
            {
                c.MinimumSize = new Size((int)Math.Round(c.MinimumSize.Width * factor.Width), (int)Math.Round(c.MinimumSize.Height * factor.Height));
                c.MaximumSize = new Size((int)Math.Round(c.MaximumSize.Width * factor.Width), (int)Math.Round(c.MaximumSize.Height * factor.Height));
            }
        }

        protected override void OnLayout(LayoutEventArgs e)
        {
            Arrange();
            base.OnLayout(e);
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            UpdateItems();
        }

        /// <summary>Stand-in for the layout's customization-form options (design-time only).</summary>
        public class CustomizationFormOptions
        {
            public Rectangle? DesignTimeCustomizationFormPositionAndSize { get; set; }
        }

        /// <summary>Stand-in for the layout's focus options.</summary>
        public class FocusOptions
        {
            public bool AllowFocusTabbedGroups { get; set; }
        }

        /// <summary>Stand-in for the layout's view options.</summary>
        public class ViewOptions
        {
            public bool RightToLeftMirroringApplied { get; set; }
        }
    }
}
