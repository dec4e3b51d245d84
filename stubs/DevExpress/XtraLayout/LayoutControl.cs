// Stand-in for DevExpress.XtraLayout.LayoutControl (DevExpress is not served): a panel in which the controls keep
// their designer Location and Size. It shows and hides them by their items' Visibility / ContentVisible (and their
// groups' Visibility / Expanded, tabbed groups' selected page, HiddenItems) and draws the item captions, group
// caption bars (click to expand or collapse) and tab rows (click to select) from the Root item tree.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraLayout
{
    public class LayoutControl : Panel, ISupportInitialize
    {
        private const int HeaderHeight = 22;
        private readonly HashSet<Control> hiddenByLayout = new HashSet<Control>();
        private readonly List<KeyValuePair<Rectangle, Action>> hotSpots = new List<KeyValuePair<Rectangle, Action>>();
        private LayoutControlGroup root;
        private int initCount;

        public LayoutControl()
        {
            HiddenItems = new LayoutItemCollection(null);
            DoubleBuffered = true;
            ResizeRedraw = true;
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

        /// <summary>Shows or hides each item's control as the item tree says, and redraws the captions.</summary>
        private bool applied;

        internal void UpdateItems()
        {
            if (initCount > 0 || root == null) return;
            Apply(root, true);
            foreach (BaseLayoutItem item in HiddenItems) Apply(item, false);
            applied = true;
            Invalidate();
        }

        private void Apply(BaseLayoutItem item, bool shown)
        {
            shown &= item.IsShown;
            if (item is LayoutControlItem li)
            {
                if (li.Control != null && li.Control.Parent == this && li.Control.Location == Point.Empty && li.Control.Dock == DockStyle.None) Place(li);
                SetShown(li.Control, shown && li.ContentVisible);
            }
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

        /// <summary>Gives a control the designer left without a Location (e.g. one read from localized resources)
        /// the bounds its item's cell leaves after the item's padding and caption.</summary>
        private void Place(LayoutControlItem item)
        {
            Rectangle r = AbsoluteBounds(item);
            r = Rectangle.FromLTRB(r.Left + item.Padding.Left, r.Top + item.Padding.Top, r.Right - item.Padding.Right, r.Bottom - item.Padding.Bottom);
            if (item.TextVisible && !string.IsNullOrEmpty(item.Text))
            {
                Size text = item.TextSize.IsEmpty ? TextRenderer.MeasureText(item.Text, Font) : item.TextSize;
                if (item.TextLocation == Locations.Top) r = Rectangle.FromLTRB(r.Left, r.Top + text.Height + 2, r.Right, r.Bottom);
                else if (item.TextLocation == Locations.Right) r.Width -= text.Width + item.TextToControlDistance;
                else r = Rectangle.FromLTRB(r.Left + text.Width + item.TextToControlDistance, r.Top, r.Right, r.Bottom);
            }
            if (r.Width > 0 && r.Height > 0) item.Control.Bounds = r;
        }

        /// <summary>Where an item lies in this control: its Location inside its parent's content area.</summary>
        private Rectangle AbsoluteBounds(BaseLayoutItem item)
        {
            Point o = item.ParentItem == null ? Point.Empty : ContentOrigin(item.ParentItem);
            return new Rectangle(o.X + item.Location.X, o.Y + item.Location.Y, item.Size.Width, item.Size.Height);
        }

        /// <summary>Where a group's (or tabbed group's selected page's) items start: inside its padding, border, caption or tabs.</summary>
        private Point ContentOrigin(BaseLayoutItem container)
        {
            Rectangle b = AbsoluteBounds(container);
            if (container is TabbedControlGroup t) return new Point(b.X + t.Padding.Left + 3, b.Y + t.Padding.Top + HeaderHeight + 3);
            var g = (LayoutControlGroup)container;
            bool framed = IsFramed(g);
            return new Point(b.X + g.Padding.Left + (framed ? 3 : 0), b.Y + g.Padding.Top + (framed ? (g.TextVisible ? HeaderHeight + 2 : 3) : 0));
        }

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
            if (!item.IsShown) return;
            Rectangle bounds = AbsoluteBounds(item);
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
            int width = item.TextSize.Width > 0 ? item.TextSize.Width : size.Width;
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
