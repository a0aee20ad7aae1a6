// Stand-in for DevComponents DotNetBar items (ButtonItem, LabelItem, ItemContainer, ...), written from the program's calls.
// Items are not controls: the control that holds them shows each one as a ToolStrip entry (button, split button with
// a drop-down of its SubItems, label, progress bar) and a click on that entry raises the item's Click.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>Items / SubItems / Tabs: tells whoever shows the items when the list changes.</summary>
    public class SubItemsCollection : Collection<BaseItem>
    {
        readonly BaseItem owner;
        readonly Action changed;
        internal Control Control;   // the control whose Items/Tabs this is, if any

        internal SubItemsCollection(BaseItem owner, Action changed) { this.owner = owner; this.changed = changed; }

        public void AddRange(BaseItem[] items)
        {
            foreach (var i in items) Items.Add(Attach(i));
            changed?.Invoke();
        }

        BaseItem Attach(BaseItem item) { item.Parent = owner; item.Owner = this; return item; }
        protected override void InsertItem(int index, BaseItem item) { base.InsertItem(index, Attach(item)); changed?.Invoke(); }
        protected override void SetItem(int index, BaseItem item) { base.SetItem(index, Attach(item)); changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); changed?.Invoke(); }
    }

    public abstract class BaseItem : Component
    {
        string text = "";
        bool visible = true, enabled = true;
        internal ToolStripItem View;        // the entry that shows this item now, if any
        internal Action RebuildHost;        // rebuilds the strip that shows it
        internal SubItemsCollection Owner;  // the collection holding it

        protected BaseItem() { SubItems = new SubItemsCollection(this, () => RebuildHost?.Invoke()); }

        public string Name { get; set; }
        public string Text { get => text; set { text = value ?? ""; Sync(); } }
        public bool Visible { get => visible; set { visible = value; Sync(); VisibleChanged(); } }
        public bool Enabled { get => enabled; set { enabled = value; Sync(); } }
        public object Tag { get; set; }
        public BaseItem Parent { get; internal set; }
        public SubItemsCollection SubItems { get; }
        public bool BeginGroup { get; set; }
        public bool Stretch { get; set; }
        public object CommandParameter { get; set; }

        public event EventHandler Click;
        /// <summary>Raises Click as a click on the item would.</summary>
        public void RaiseClick() => Click?.Invoke(this, EventArgs.Empty);

        internal virtual void UserClick() => RaiseClick();
        internal virtual void VisibleChanged() { }
        internal virtual ToolStripItem CreateView(bool inMenu)
        {
            var label = new ToolStripLabel();
            label.Click += (o, e) => UserClick();
            return label;
        }
        internal virtual void Sync()
        {
            if (View == null) return;
            View.Text = text;
            View.Available = visible;
            View.Enabled = enabled;
        }
    }

    static class ItemViews
    {
        internal static ToolStrip NewStrip(DockStyle dock) =>
            new ToolStrip { Dock = dock, GripStyle = ToolStripGripStyle.Hidden, CanOverflow = true };

        /// <summary>Shows items as entries of a strip or menu; an ItemContainer's items are shown in its place.</summary>
        internal static void Fill(ToolStripItemCollection target, IEnumerable<BaseItem> items, bool menu, Action rebuild)
        {
            target.Clear();
            foreach (var it in items) Add(target, it, menu, rebuild);
        }

        static void Add(ToolStripItemCollection target, BaseItem it, bool menu, Action rebuild)
        {
            it.RebuildHost = rebuild;
            if (it is ItemContainer)
            {
                foreach (var s in it.SubItems) Add(target, s, menu, rebuild);
                return;
            }
            if (it.BeginGroup && target.Count > 0) target.Add(new ToolStripSeparator());
            it.View = it.CreateView(menu);
            it.Sync();
            target.Add(it.View);
        }
    }

    public class ButtonItem : BaseItem
    {
        bool isChecked;
        Image image;
        string tooltip;

        public ButtonItem() { }
        public ButtonItem(string name, string text) { Name = name; Text = text; }

        public Image Image { get => image; set { image = value; Sync(); } }
        public string Tooltip { get => tooltip; set { tooltip = value; Sync(); } }
        public string OptionGroup { get; set; }
        /// <summary>Checking an item of an OptionGroup unchecks the others of that group beside it.</summary>
        public bool Checked
        {
            get => isChecked;
            set
            {
                if (isChecked == value) return;
                isChecked = value;
                if (value && !string.IsNullOrEmpty(OptionGroup) && Owner != null)
                    foreach (var b in Owner.OfType<ButtonItem>())
                        if (b != this && b.OptionGroup == OptionGroup) b.Checked = false;
                Sync();
                CheckedChanged();
            }
        }
        public eImagePosition ImagePosition { get; set; }
        public eButtonStyle ButtonStyle { get; set; }
        /// <summary>
        /// ColorTable, ButtonStyle and the image paddings are stored but never applied to the
        /// ToolStrip entry. In DotNetBar they set the button's colour scheme, whether text shows
        /// beside the image, and the space around the image.
        /// </summary>
        public eButtonColor ColorTable { get; set; }
        public eItemAlignment ItemAlignment { get; set; }
        public int SubItemsExpandWidth { get; set; }
        public int ImagePaddingHorizontal { get; set; }
        public int ImagePaddingVertical { get; set; }
        public bool AutoExpandOnClick { get; set; }
        public bool ShowSubItems { get; set; } = true;

        /// <summary>Shows the SubItems as a context menu at a screen position.</summary>
        public void Popup(Point position)
        {
            var menu = new ContextMenuStrip();
            ItemViews.Fill(menu.Items, SubItems, true, null);
            menu.Show(position);
        }

        internal virtual void CheckedChanged() { }

        internal override void UserClick()
        {
            if (!string.IsNullOrEmpty(OptionGroup)) Checked = true;
            base.UserClick();
        }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            bool sub = SubItems.Count > 0 && ShowSubItems;
            ToolStripItem v = inMenu ? new ToolStripMenuItem()
                : !sub ? new ToolStripButton()
                : AutoExpandOnClick ? new ToolStripDropDownButton() : (ToolStripItem)new ToolStripSplitButton();
            if (sub && v is ToolStripDropDownItem d) ItemViews.Fill(d.DropDownItems, SubItems, true, RebuildHost);
            if (v is ToolStripSplitButton s) s.ButtonClick += (o, e) => UserClick();
            else if (!sub) v.Click += (o, e) => UserClick();
            return v;
        }

        internal override void Sync()
        {
            base.Sync();
            if (View == null) return;
            View.Image = image;
            View.ToolTipText = tooltip;
            if (ImagePosition == eImagePosition.Top)
            {
                View.TextImageRelation = TextImageRelation.ImageAboveText;
                View.ImageScaling = ToolStripItemImageScaling.None;
            }
            if (ItemAlignment == eItemAlignment.Far) View.Alignment = ToolStripItemAlignment.Right;
            if (View is ToolStripButton b) b.Checked = isChecked;
            else if (View is ToolStripMenuItem m) m.Checked = isChecked;
        }
    }

    public class LabelItem : BaseItem
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        /// <summary>
        /// The border, padding and text alignment settings are only stored: Sync passes on just the
        /// two colours. DotNetBar draws the label's border line on the chosen side and places its
        /// text by these values.
        /// </summary>
        public eBorderSide BorderSide { get; set; }
        public eBorderType BorderType { get; set; }
        public Color SingleLineColor { get; set; }
        public int PaddingBottom { get; set; }
        public int PaddingLeft { get; set; }
        public int PaddingTop { get; set; }
        public StringAlignment TextAlignment { get; set; }

        internal override void Sync()
        {
            base.Sync();
            if (View == null) return;
            if (!ForeColor.IsEmpty) View.ForeColor = ForeColor;
            if (!BackColor.IsEmpty) View.BackColor = BackColor;
        }
    }

    /// <summary>Groups items; its SubItems are shown in its place.</summary>
    public class ItemContainer : BaseItem
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public ElementStyle TitleStyle { get; } = new ElementStyle();
        /// <summary>
        /// LayoutOrientation, VerticalItemAlignment, ItemSpacing and both styles are only stored
        /// here: the stub adds the SubItems one after another to the host strip. DotNetBar instead
        /// lays them out horizontally or vertically and paints the container's background.
        /// </summary>
        public eOrientation LayoutOrientation { get; set; }
        public eVerticalItemsAlignment VerticalItemAlignment { get; set; }
        public int ItemSpacing { get; set; }
    }

    public class ProgressBarItem : BaseItem
    {
        int value, maximum = 100;
        public int Maximum { get => maximum; set { maximum = value; Sync(); } }
        /// <summary>Like a progress bar, a value outside 0..Maximum throws.</summary>
        public int Value
        {
            get => value;
            set
            {
                if (value < 0 || value > maximum) throw new ArgumentOutOfRangeException(nameof(Value), value, "Value must be between 0 and Maximum.");
                this.value = value;
                Sync();
            }
        }
        public int Step { get; set; }
        public ElementStyle BackStyle { get; } = new ElementStyle();
        public float ChunkGradientAngle { get; set; }
        public eMenuVisibility MenuVisibility { get; set; }
        public bool RecentlyUsed { get; set; }

        internal override ToolStripItem CreateView(bool inMenu) => new ToolStripProgressBar();
        internal override void Sync()
        {
            base.Sync();
            if (View is ToolStripProgressBar p) { p.Maximum = maximum; p.Value = value; p.Step = Step; }
        }
    }

    /// <summary>Application button of the ribbon: a click shows or hides the backstage (BackstageTab).</summary>
    public class Office2007StartButton : ButtonItem
    {
        bool expanded;
        SuperTabControl backstage;

        public SuperTabControl BackstageTab
        {
            get => backstage;
            set { backstage = value; if (value != null) { value.Dock = DockStyle.Fill; value.Visible = expanded; } }
        }
        public bool Expanded
        {
            get => expanded;
            set
            {
                expanded = value;
                if (backstage == null) return;
                backstage.Visible = value;
                if (value) backstage.BringToFront();
            }
        }
        public bool CanCustomize { get; set; }
        public eHotTrackingStyle HotTrackingStyle { get; set; }
        public Size ImageFixedSize { get; set; }

        internal override void UserClick() { Expanded = !Expanded; base.UserClick(); }
    }

    /// <summary>Tab of a RibbonControl; the checked tab shows its Panel.</summary>
    public class RibbonTabItem : ButtonItem
    {
        RibbonPanel panel;
        RibbonControl Ribbon => Owner?.Control as RibbonControl;

        public RibbonPanel Panel { get => panel; set { panel = value; Ribbon?.UpdatePanels(); } }
        public RibbonTabItemGroup Group { get; set; }
        public void Select() => Checked = true;

        internal override void CheckedChanged() { if (Checked) Ribbon?.TabChecked(this); }
        internal override void VisibleChanged() => Ribbon?.UpdatePanels();
        internal override void UserClick()
        {
            Checked = true;
            foreach (var s in Owner.OfType<Office2007StartButton>()) s.Expanded = false;
            base.UserClick();
        }
    }

    public class RibbonTabItemGroup
    {
        public string Name { get; set; }
        /// <summary>
        /// Color and Style are only kept: no group caption is drawn over the group's tabs, as
        /// DotNetBar's ribbon draws one.
        /// </summary>
        public eRibbonTabGroupColor Color { get; set; }
        public ElementStyle Style { get; } = new ElementStyle();
    }

    public class RibbonTabItemGroupCollection : Collection<RibbonTabItemGroup>
    {
        public void AddRange(RibbonTabItemGroup[] groups) { foreach (var g in groups) Add(g); }
    }

    /// <summary>Tab of a SuperTabControl; the selected tab shows its AttachedControl.</summary>
    public class SuperTabItem : BaseItem
    {
        Control attached;
        internal bool Selected;
        SuperTabControl TabControl => Owner?.Control as SuperTabControl;

        public Control AttachedControl { get => attached; set { attached = value; TabControl?.UpdatePanels(); } }
        public bool GlobalItem { get; set; }
        public string KeyTips { get; set; }

        internal override ToolStripItem CreateView(bool inMenu)
        {
            var tab = new ToolStripButton();
            tab.Click += (o, e) => UserClick();
            return tab;
        }
        internal override void Sync() { base.Sync(); if (View is ToolStripButton b) b.Checked = Selected; }
        internal override void VisibleChanged() => TabControl?.UpdatePanels();
        internal override void UserClick() { TabControl?.Select(this); base.UserClick(); }
    }

    public class SuperTabControlBox : BaseItem
    {
        public SuperTabCloseBox CloseBox { get; } = new SuperTabCloseBox();
        public SuperTabMenuBox MenuBox { get; } = new SuperTabMenuBox();
    }
    public class SuperTabCloseBox : BaseItem { }
    public class SuperTabMenuBox : BaseItem { }
}
