// Stand-in for Infragistics.Win.UltraWinExplorerBar (Infragistics NetAdvantage WinForms explorer bar): the groups and
// their items are shown as a WinForms TreeView; clicking an item raises ItemClick and makes it the active item.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinExplorerBar
{
    public enum ScrollbarStyle { Default = 0, None, Automatic }
    public enum ScrollBarStyle { Default = 0, Standard, Office2007 }
    public enum ItemHotTrackStyle { Default = 0, None, HighlightText, HighlightImage, HighlightEntireItem }
    public enum UltraExplorerBarStyle { Default = 0, ExplorerBar, Listbar, OutlookNavigationPane, Toolbox, VisualStudio2005Toolbox }

    public class UltraExplorerBarItem : Infragistics.Shared.ISelectableItem
    {
        private string text = "";
        private bool visible = true;
        public UltraExplorerBarItem() { }
        public UltraExplorerBarItem(string key) { Key = key; }
        public string Key { get; set; }
        public object Tag { get; set; }
        public string Text { get { return text; } set { text = value ?? ""; Changed(); } }
        public string ToolTipText { get; set; }
        public bool Visible { get { return visible; } set { visible = value; Changed(); } }
        public bool Enabled { get; set; } = true;
        public bool Checked { get; set; }
        public bool Selected { get; set; }
        public bool IsSelectable { get { return Enabled && Visible && Settings.Enabled != DefaultableBoolean.False && (Group == null || Group.Enabled); } }
        public bool Active { get { return ExplorerBar != null && ExplorerBar.ActiveItem == this; } set { var b = ExplorerBar; if (b == null) return; if (value) b.ActiveItem = this; else if (b.ActiveItem == this) b.ActiveItem = null; } }
        /// <summary>
        /// SettingsResolved returns the item's own settings without merging them with its group's
        /// or the bar's ItemSettings, as the real resolved settings would.
        /// </summary>
        public ItemSettings SettingsResolved { get { return Settings; } }
        public int Index { get { return Group == null ? -1 : Group.Items.IndexOf(this); } }
        public UltraExplorerBarGroup Group { get; internal set; }
        public UltraExplorerBar ExplorerBar { get { return Group == null ? null : Group.ExplorerBar; } }
        public ItemSettings Settings { get; } = new ItemSettings();
        public void Dispose() { }
        private void Changed() { var b = ExplorerBar; if (b != null) b.Rebuild(); }
    }

    public class ItemSettings
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance HotTrackAppearance { get; set; } = new Appearance();
        public Appearance ActiveAppearance { get; set; } = new Appearance();
        public ItemAppearances AppearancesSmall { get; } = new ItemAppearances();
        public ItemAppearances AppearancesLarge { get; } = new ItemAppearances();
        public DefaultableBoolean Enabled { get; set; }
        public DefaultableBoolean HotTracking { get; set; }
        public ItemHotTrackStyle HotTrackStyle { get; set; }
        public UIElementBorderStyle HotTrackBorderStyle { get; set; }
        public DefaultableBoolean ShowToolTips { get; set; }
        public int Height { get; set; } = 20;
    }

    /// <summary>The appearances of an item in one size.</summary>
    public class ItemAppearances
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance ActiveAppearance { get; set; } = new Appearance();
        public Appearance HotTrackAppearance { get; set; } = new Appearance();
    }

    public class UltraExplorerBarItemsCollection : IEnumerable
    {
        private readonly UltraExplorerBarGroup group;
        private readonly List<UltraExplorerBarItem> list = new List<UltraExplorerBarItem>();
        internal UltraExplorerBarItemsCollection(UltraExplorerBarGroup group) { this.group = group; }
        public int Count { get { return list.Count; } }
        public UltraExplorerBarItem this[int index] { get { return list[index]; } }
        public UltraExplorerBarItem this[string key] { get { return list.Find(i => string.Equals(i.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public bool Exists(string key) { return this[key] != null; }
        public int IndexOf(UltraExplorerBarItem item) { return list.IndexOf(item); }
        public UltraExplorerBarItem Add(string key, string text) { var i = new UltraExplorerBarItem(key) { Group = group }; i.Text = text; list.Add(i); Changed(); return i; }
        public UltraExplorerBarItem Add(string key) { return Add(key, key); }
        public UltraExplorerBarItem Add(UltraExplorerBarItem item) { item.Group = group; list.Add(item); Changed(); return item; }
        public void AddRange(UltraExplorerBarItem[] items) { foreach (var i in items) { i.Group = group; list.Add(i); } Changed(); }
        public void Remove(UltraExplorerBarItem item) { list.Remove(item); Changed(); }
        public void RemoveAt(int index) { list.RemoveAt(index); Changed(); }
        public void Clear() { list.Clear(); Changed(); }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
        private void Changed() { var b = group.ExplorerBar; if (b != null) b.Rebuild(); }
    }

    public class UltraExplorerBarGroup
    {
        private string text = "";
        private bool visible = true, expanded = true, enabled = true;
        public UltraExplorerBarGroup() { Items = new UltraExplorerBarItemsCollection(this); }
        public UltraExplorerBarGroup(string key) : this() { Key = key; }
        public string Key { get; set; }
        public object Tag { get; set; }
        public string Text { get { return text; } set { text = value ?? ""; Changed(); } }
        public bool Visible { get { return visible; } set { visible = value; Changed(); } }
        public bool Expanded { get { return expanded; } set { expanded = value; Changed(); } }
        public bool Enabled { get { return enabled; } set { enabled = value; Changed(); } }
        public bool Selected { get; set; }
        public int Index { get { return ExplorerBar == null ? -1 : ExplorerBar.Groups.IndexOf(this); } }
        public UltraExplorerBarItemsCollection Items { get; private set; }
        public UltraExplorerBar ExplorerBar { get; internal set; }
        public GroupSettings Settings { get; } = new GroupSettings();
        public string ToolTipText { get; set; }
        public void Dispose() { }
        private void Changed() { if (ExplorerBar != null) ExplorerBar.Rebuild(); }
    }

    public class GroupSettings
    {
        public Appearance AppearancesSmall { get; set; } = new Appearance();
        public Appearance HeaderAppearance { get; set; } = new Appearance();
        public Appearance ItemAreaAppearance { get; set; } = new Appearance();
        public Appearance ContainerAppearance { get; set; } = new Appearance();
        public DefaultableBoolean ShowToolTips { get; set; }
        public DefaultableBoolean ShowExpansionIndicator { get; set; }
        public bool HeaderVisible { get; set; } = true;
        public int ContainerHeight { get; set; }
    }

    public class UltraExplorerBarGroupsCollection : IEnumerable
    {
        private readonly UltraExplorerBar bar;
        private readonly List<UltraExplorerBarGroup> list = new List<UltraExplorerBarGroup>();
        internal UltraExplorerBarGroupsCollection(UltraExplorerBar bar) { this.bar = bar; }
        public int Count { get { return list.Count; } }
        public UltraExplorerBarGroup this[int index] { get { return list[index]; } }
        public UltraExplorerBarGroup this[string key] { get { return list.Find(g => string.Equals(g.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public bool Exists(string key) { return this[key] != null; }
        public int IndexOf(UltraExplorerBarGroup g) { return list.IndexOf(g); }
        public UltraExplorerBarGroup Add(string key, string text) { var g = new UltraExplorerBarGroup(key) { ExplorerBar = bar }; g.Text = text; list.Add(g); bar.Rebuild(); return g; }
        public UltraExplorerBarGroup Add(string key) { return Add(key, key); }
        public UltraExplorerBarGroup Add(UltraExplorerBarGroup g) { g.ExplorerBar = bar; list.Add(g); bar.Rebuild(); return g; }
        public void AddRange(UltraExplorerBarGroup[] groups) { foreach (var g in groups) { g.ExplorerBar = bar; list.Add(g); } bar.Rebuild(); }
        public void Remove(UltraExplorerBarGroup g) { list.Remove(g); bar.Rebuild(); }
        public void Clear() { list.Clear(); bar.Rebuild(); }
        public void Dispose() { }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
    }

    public class ItemEventArgs : EventArgs { public ItemEventArgs(UltraExplorerBarItem item) { Item = item; } public UltraExplorerBarItem Item { get; private set; } }
    public delegate void ItemClickEventHandler(object sender, ItemEventArgs e);
    public class CancelableItemEventArgs : CancelEventArgs { public CancelableItemEventArgs(UltraExplorerBarItem item) { Item = item; } public UltraExplorerBarItem Item { get; private set; } }
    public delegate void CancelableItemEventHandler(object sender, CancelableItemEventArgs e);
    public class GroupEventArgs : EventArgs { public GroupEventArgs(UltraExplorerBarGroup group) { Group = group; } public UltraExplorerBarGroup Group { get; private set; } }
    public delegate void GroupEventHandler(object sender, GroupEventArgs e);
    public class CancelableGroupEventArgs : CancelEventArgs { public CancelableGroupEventArgs(UltraExplorerBarGroup group) { Group = group; } public UltraExplorerBarGroup Group { get; private set; } }
    public delegate void CancelableGroupEventHandler(object sender, CancelableGroupEventArgs e);

    /// <summary>The explorer bar: groups as tree nodes with their items below; mouse events of the tree are the bar's own.</summary>
    public class UltraExplorerBar : UserControl, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// Groups and items are shown as nodes of this plain TreeView. The real explorer bar draws
        /// its own group headers and items in the chosen Style, which this stub stores and ignores.
        /// </summary>
        private readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false, ShowLines = false, ShowPlusMinus = true, FullRowSelect = true };
        private readonly ControlUIElementBase element;
        private bool rebuilding;

        public UltraExplorerBar()
        {
            Groups = new UltraExplorerBarGroupsCollection(this);
            element = new ControlUIElementBase(this);
            Controls.Add(tree);
            tree.NodeMouseClick += (s, e) =>
            {
                var item = e.Node.Tag as UltraExplorerBarItem;
                var group = e.Node.Tag as UltraExplorerBarGroup;
                if (item != null && item.IsSelectable && e.Button == MouseButtons.Left)
                {
                    // ActiveItem is set before SelectedItemChanging runs, and the handler's Cancel
                    // flag is never read, so a handler cannot stop the change. With the real
                    // cancelable event, cancelling keeps the previous selection.
                    ActiveItem = item;
                    var ce = new CancelableItemEventArgs(item);
                    SelectedItemChanging?.Invoke(this, ce);
                    ItemClick?.Invoke(this, new ItemEventArgs(item));
                }
                else if (group != null) { ActiveGroup = group; GroupClick?.Invoke(this, new GroupEventArgs(group)); }
            };
            tree.AfterExpand += (s, e) => { if (!rebuilding && e.Node.Tag is UltraExplorerBarGroup g) { g.Expanded = true; GroupExpanded?.Invoke(this, new GroupEventArgs(g)); } };
            tree.BeforeCollapse += (s, e) => { if (!rebuilding && e.Node.Tag is UltraExplorerBarGroup g && GroupCollapsing != null) { var ce = new CancelableGroupEventArgs(g); GroupCollapsing(this, ce); e.Cancel = ce.Cancel; } };
            tree.AfterCollapse += (s, e) => { if (!rebuilding && e.Node.Tag is UltraExplorerBarGroup g) { g.Expanded = false; GroupCollapsed?.Invoke(this, new GroupEventArgs(g)); } };
            tree.MouseMove += (s, e) =>
            {
                var n = tree.GetNodeAt(e.Location);
                element.LastElementEntered = n == null ? element : new UIElement(element, this, n.Tag);
            };
            tree.MouseClick += (s, e) => OnMouseClick(e);
            tree.MouseDown += (s, e) => OnMouseDown(e);
            tree.MouseUp += (s, e) => OnMouseUp(e);
            tree.MouseDoubleClick += (s, e) => OnMouseDoubleClick(e);
        }

        public UltraExplorerBarGroupsCollection Groups { get; private set; }
        public UltraExplorerBarItem ActiveItem { get; set; }
        public UltraExplorerBarGroup ActiveGroup { get; set; }
        public ControlUIElementBase UIElement { get { return element; } }
        /// <summary>
        /// The bar-level ItemSettings and GroupSettings are only stored, and no item or group reads
        /// them. The real bar uses them as defaults for all its items and groups.
        /// </summary>
        public ItemSettings ItemSettings { get; } = new ItemSettings();
        public GroupSettings GroupSettings { get; } = new GroupSettings();
        public ScrollbarStyle Scrollbars { get; set; }
        public ScrollBarStyle ScrollBarStyle { get; set; }
        public UltraExplorerBarStyle Style { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public bool UseAppStyling { get; set; }
        public bool UseOsThemes { get; set; }
        public bool ShowDefaultContextMenu { get; set; }
        public int GroupSpacing { get; set; }

        /// <summary>The item shown at a point of the bar, or null.</summary>
        public UltraExplorerBarItem ItemFromPoint(Point point)
        {
            var n = tree.GetNodeAt(tree.PointToClient(PointToScreen(point)));
            return n == null ? null : n.Tag as UltraExplorerBarItem;
        }
        public int Margins { get; set; }

        public event ItemClickEventHandler ItemClick;
        public event CancelableItemEventHandler SelectedItemChanging;
        public event GroupEventHandler GroupClick;
        public event GroupEventHandler GroupExpanded;
        public event GroupEventHandler GroupCollapsed;
        public event CancelableGroupEventHandler GroupCollapsing;

        /// <summary>Shows the visible groups and items again.</summary>
        internal void Rebuild()
        {
            rebuilding = true;
            tree.BeginUpdate();
            try
            {
                tree.Nodes.Clear();
                foreach (UltraExplorerBarGroup g in Groups)
                {
                    if (!g.Visible) continue;
                    var gn = new TreeNode(g.Text) { Tag = g, ForeColor = g.Enabled ? tree.ForeColor : SystemColors.GrayText };
                    gn.NodeFont = new Font(Font, FontStyle.Bold);
                    foreach (UltraExplorerBarItem i in g.Items)
                        if (i.Visible) gn.Nodes.Add(new TreeNode(i.Text) { Tag = i, ToolTipText = i.ToolTipText ?? "", ForeColor = i.Enabled && g.Enabled ? tree.ForeColor : SystemColors.GrayText });
                    tree.Nodes.Add(gn);
                    if (g.Expanded) gn.Expand();
                }
            }
            finally { tree.EndUpdate(); rebuilding = false; }
        }
    }
}
