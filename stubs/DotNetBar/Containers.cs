// Stand-in for DevComponents DotNetBar controls (ribbon, bars, tab controls, ButtonX, LabelX), written from the program's calls.
// Each control is a plain Windows Forms control; the items it holds are shown on a ToolStrip (see Items.cs).
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class ButtonX : Button
    {
        /// <summary>
        /// ColorTable and Style are only stored, and the button draws as a standard Button.
        /// DotNetBar's ButtonX paints itself from these settings.
        /// </summary>
        public eButtonColor ColorTable { get; set; }
        public eDotNetBarStyle Style { get; set; }
    }

    public class LabelX : Label
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
    }

    public class PanelEx : Panel { }

    /// <summary>Ribbon: a strip of tabs (and buttons) on top; the RibbonPanel of the checked tab fills the rest.</summary>
    public class RibbonControl : Control
    {
        readonly ToolStrip tabs = ItemViews.NewStrip(DockStyle.Top);
        int expandedHeight;

        public RibbonControl()
        {
            Items = new SubItemsCollection(null, Changed) { Control = this };
            Controls.Add(tabs);
            Dock = DockStyle.Top;
            Height = 150;
        }

        public SubItemsCollection Items { get; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public RibbonLocalization SystemText { get; } = new RibbonLocalization();
        /// <summary>
        /// TabGroups, TabGroupsVisible and CaptionVisible are only stored. No tab groups or caption
        /// are drawn here, unlike DotNetBar's RibbonControl.
        /// </summary>
        public RibbonTabItemGroupCollection TabGroups { get; } = new RibbonTabItemGroupCollection();
        public bool CaptionVisible { get; set; }
        public Font KeyTipsFont { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public int TabGroupHeight { get; set; }
        public bool TabGroupsVisible { get; set; }

        /// <summary>False leaves only the tab strip showing.</summary>
        public bool Expanded
        {
            get => expandedHeight == 0;
            set
            {
                if (value == Expanded) return;
                if (value) { Height = expandedHeight; expandedHeight = 0; }
                else { expandedHeight = Height; Height = tabs.Height; }
            }
        }

        void Changed() { if (IsHandleCreated) Build(); UpdatePanels(); }
        void Build() => ItemViews.Fill(tabs.Items, Items, false, Changed);
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Build(); }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (!(e.Control is RibbonPanel)) return;
            e.Control.Dock = DockStyle.Fill;
            e.Control.BringToFront();
            UpdatePanels();
        }

        internal void TabChecked(RibbonTabItem tab)
        {
            foreach (var t in Items.OfType<RibbonTabItem>()) if (t != tab) t.Checked = false;
            UpdatePanels();
        }

        /// <summary>Shows the panel of the checked visible tab (or of the first visible tab) and hides the others.</summary>
        internal void UpdatePanels()
        {
            var all = Items.OfType<RibbonTabItem>().ToList();
            var sel = all.FirstOrDefault(t => t.Checked && t.Visible) ?? all.FirstOrDefault(t => t.Visible);
            if (sel != null && !sel.Checked) { sel.Checked = true; return; }
            foreach (var t in all) if (t.Panel != null) t.Panel.Visible = t == sel;
        }
    }

    public class RibbonPanel : Panel
    {
        public ElementStyle Style { get; } = new ElementStyle();
        public ElementStyle StyleMouseDown { get; } = new ElementStyle();
        public ElementStyle StyleMouseOver { get; } = new ElementStyle();
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
    }

    /// <summary>Group of items in a ribbon panel, with its Text as title below them.</summary>
    public class RibbonBar : Control
    {
        const int UnsizedWidth = 100;
        readonly ToolStrip strip = ItemViews.NewStrip(DockStyle.Fill);
        readonly Label title = new Label { Dock = DockStyle.Bottom, Height = 16, TextAlign = ContentAlignment.MiddleCenter };

        public RibbonBar()
        {
            Items = new SubItemsCollection(null, Changed) { Control = this };
            Controls.Add(strip);
            Controls.Add(title);
            Dock = DockStyle.Left;
            Size = new Size(UnsizedWidth, 100);
        }

        public SubItemsCollection Items { get; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public ElementStyle BackgroundMouseOverStyle { get; } = new ElementStyle();
        public ElementStyle TitleStyle { get; } = new ElementStyle();
        public ElementStyle TitleStyleMouseOver { get; } = new ElementStyle();
        public bool AutoOverflowEnabled { get; set; }
        public bool ContainerControlProcessDialogKey { get; set; }
        public bool DragDropSupport { get; set; }
        public string LicenseKey { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public eHorizontalItemsAlignment HorizontalItemAlignment { get; set; }

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); title.Text = Text; }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Build(); }
        void Changed() { if (IsHandleCreated) Build(); }

        /// <summary>Shows the items; a bar nobody sized takes the width its items need.</summary>
        void Build()
        {
            ItemViews.Fill(strip.Items, Items, false, Changed);
            if (Width == UnsizedWidth)
                Width = Math.Max(strip.GetPreferredSize(Size.Empty).Width, TextRenderer.MeasureText(Text, title.Font).Width) + 8;
        }
    }

    /// <summary>Tool bar or status bar (BarType) showing its items.</summary>
    public class Bar : Control, ISupportInitialize
    {
        readonly ToolStrip strip = ItemViews.NewStrip(DockStyle.Fill);
        eBarType barType;

        public Bar()
        {
            Items = new SubItemsCollection(null, Changed) { Control = this };
            Controls.Add(strip);
            Dock = DockStyle.Top;
            Height = 25;
        }

        public SubItemsCollection Items { get; }
        public eBarType BarType { get => barType; set { barType = value; Dock = value == eBarType.StatusBar ? DockStyle.Bottom : DockStyle.Top; } }
        public bool Stretch { get; set; }
        public bool AntiAlias { get; set; }
        public bool IsMaximized { get; set; }
        public int ItemSpacing { get; set; }
        public eGrabHandleStyle GrabHandleStyle { get; set; }
        public eDotNetBarStyle Style { get; set; }

        void Changed() { if (IsHandleCreated) Build(); }
        void Build() => ItemViews.Fill(strip.Items, Items, false, Changed);
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Build(); }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    /// <summary>Holds the items that are shown as context menus through ButtonItem.Popup; not visible itself.</summary>
    public class ContextMenuBar : Control, ISupportInitialize
    {
        public ContextMenuBar() { Items = new SubItemsCollection(null, null) { Control = this }; Visible = false; }
        public SubItemsCollection Items { get; }
        public bool Stretch { get; set; }
        public eDotNetBarStyle Style { get; set; }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    /// <summary>Tab strip of the MDI children of MdiForm: a click on a tab activates that child, its x closes it.</summary>
    public class TabStrip : Control
    {
        readonly ToolStrip strip = ItemViews.NewStrip(DockStyle.Fill);
        Form mdiForm;

        public TabStrip() { Controls.Add(strip); Dock = DockStyle.Top; Height = 26; }

        public Form MdiForm
        {
            get => mdiForm;
            set
            {
                if (mdiForm != null) mdiForm.MdiChildActivate -= OnChildActivate;
                mdiForm = value;
                if (value != null) value.MdiChildActivate += OnChildActivate;
            }
        }
        public bool MdiTabbedDocuments { get; set; }
        public bool AutoSelectAttachedControl { get; set; }
        /// <summary>
        /// CanReorderTabs and CloseButtonVisible are only stored: tabs cannot be dragged into a new
        /// order and no strip-wide close button appears. DotNetBar's TabStrip supports both.
        /// </summary>
        public bool CanReorderTabs { get; set; }
        public bool CloseButtonOnTabsVisible { get; set; }
        public bool CloseButtonVisible { get; set; }
        /// <summary>
        /// Setting SelectedTab selects nothing here, since the checked tab always follows the
        /// active MDI child. DotNetBar's TabStrip switches to the given tab.
        /// </summary>
        public object SelectedTab { get; set; }
        public Font SelectedTabFont { get; set; }
        public eTabStripStyle Style { get; set; }
        /// <summary>
        /// TabAlignment is ignored, and the strip stays docked at the top.
        /// </summary>
        public eTabStripAlignment TabAlignment { get; set; }
        public eTabLayoutType TabLayoutType { get; set; }

        void OnChildActivate(object sender, EventArgs e) => Build(null);
        void OnChildClosed(object sender, FormClosedEventArgs e) => Build((Form)sender);

        void Build(Form closing)
        {
            strip.Items.Clear();
            if (mdiForm == null || !MdiTabbedDocuments) return;
            foreach (var child in mdiForm.MdiChildren.Where(c => c != closing && !c.IsDisposed))
            {
                var f = child;
                f.FormClosed -= OnChildClosed;
                f.FormClosed += OnChildClosed;
                var tab = new ToolStripButton(f.Text) { Checked = f == mdiForm.ActiveMdiChild };
                tab.Click += (o, e) => f.Activate();
                tab.Font = tab.Checked && SelectedTabFont != null ? SelectedTabFont : strip.Font;
                strip.Items.Add(tab);
                if (!CloseButtonOnTabsVisible) continue;
                var close = new ToolStripButton("x");
                close.Click += (o, e) => f.Close();
                strip.Items.Add(close);
            }
        }
    }

    public class SuperTabStripSelectedTabChangedEventArgs : EventArgs { }

    /// <summary>Tab control: a strip of Tabs (SuperTabItems and other items); the selected tab's panel fills the rest.</summary>
    public class SuperTabControl : Control, ISupportInitialize
    {
        readonly ToolStrip strip = ItemViews.NewStrip(DockStyle.Top);
        int selected;
        eTabStripAlignment alignment;

        public SuperTabControl()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            Tabs = new SubItemsCollection(null, Changed) { Control = this };
            Controls.Add(strip);
        }

        public SubItemsCollection Tabs { get; }
        /// <summary>
        /// No control box buttons are drawn; ControlBox only holds the designer's settings.
        /// </summary>
        public SuperTabControlBox ControlBox { get; } = new SuperTabControlBox();
        public Padding ItemPadding { get; } = new Padding();
        /// <summary>
        /// ReorderTabsEnabled, TabFont and TabStyle are only stored: tabs cannot be dragged and
        /// keep the strip's font and look. DotNetBar's SuperTabControl uses these settings.
        /// </summary>
        public bool ReorderTabsEnabled { get; set; }
        public Font SelectedTabFont { get; set; }
        public Font TabFont { get; set; }
        public int TabHorizontalSpacing { get; set; }
        public int TabVerticalSpacing { get; set; }
        public eSuperTabStyle TabStyle { get; set; }

        public eTabStripAlignment TabAlignment
        {
            get => alignment;
            set
            {
                alignment = value;
                bool left = value == eTabStripAlignment.Left;
                strip.Dock = left ? DockStyle.Left : DockStyle.Top;
                strip.LayoutStyle = left ? ToolStripLayoutStyle.VerticalStackWithOverflow : ToolStripLayoutStyle.HorizontalStackWithOverflow;
                if (left) strip.Width = 160;
            }
        }

        /// <summary>Index in Tabs of the selected tab; a change raises SelectedTabChanged.</summary>
        public int SelectedTabIndex
        {
            get => selected;
            set
            {
                if (selected == value) return;
                selected = value;
                UpdatePanels();
                SelectedTabChanged?.Invoke(this, new SuperTabStripSelectedTabChangedEventArgs());
            }
        }
        public event EventHandler<SuperTabStripSelectedTabChangedEventArgs> SelectedTabChanged;

        void Changed() { if (IsHandleCreated) Build(); UpdatePanels(); }
        void Build() => ItemViews.Fill(strip.Items, Tabs, false, Changed);
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Build(); }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (!(e.Control is SuperTabControlPanel)) return;
            e.Control.Dock = DockStyle.Fill;
            e.Control.BringToFront();
            UpdatePanels();
        }

        internal void Select(SuperTabItem tab) => SelectedTabIndex = Tabs.IndexOf(tab);

        internal void UpdatePanels()
        {
            var sel = selected >= 0 && selected < Tabs.Count ? Tabs[selected] as SuperTabItem : null;
            foreach (var t in Tabs.OfType<SuperTabItem>()) { t.Selected = t == sel; t.Sync(); }
            foreach (var p in Controls.OfType<SuperTabControlPanel>())
            {
                var item = p.TabItem ?? Tabs.OfType<SuperTabItem>().FirstOrDefault(t => t.AttachedControl == p);
                p.Visible = item != null && item == sel && item.Visible;
            }
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class SuperTabControlPanel : Panel
    {
        SuperTabItem tabItem;
        public SuperTabItem TabItem { get => tabItem; set { tabItem = value; (Parent as SuperTabControl)?.UpdatePanels(); } }
        /// <summary>
        /// BackgroundImagePosition is only stored. The panel places its background image by Panel's
        /// own BackgroundImageLayout.
        /// </summary>
        public eStyleBackgroundImage BackgroundImagePosition { get; set; }
    }
}
