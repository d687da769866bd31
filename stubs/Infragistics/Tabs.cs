// Stand-in for Infragistics.Win.UltraWinTabControl (Infragistics NetAdvantage WinForms tabs): the tab strip is a
// WinForms TabControl showing only the tab headers, above the shared page whose controls all tabs show.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTabControl
{
    public class UltraTab
    {
        private string text = "";
        private bool visible = true;
        internal UltraTabStripControl Owner;
        public UltraTab() { }
        public UltraTab(string key, string text) { Key = key; this.text = text; }
        public string Key { get; set; }
        public object Tag { get; set; }
        public int Index { get { return Owner == null ? -1 : Owner.Tabs.IndexOf(this); } }
        public string Text { get { return text; } set { text = value ?? ""; if (Owner != null) Owner.SyncStrip(); } }
        public bool Visible { get { return visible; } set { visible = value; if (Owner != null) Owner.SyncStrip(); } }
        /// <summary>
        /// Stored but never read: a disabled tab still gets a header and can be selected by
        /// clicking it in this stub, unlike Infragistics, which does not let the user select a
        /// disabled tab.
        /// </summary>
        public bool Enabled { get; set; } = true;
        /// <summary>
        /// Never shown in this stub, unlike Infragistics, which shows it as the tab's tooltip.
        /// </summary>
        public string ToolTipText { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public bool Selected { get { return Owner != null && Owner.SelectedTab == this; } }
        public bool Active { get { return Selected; } }
    }

    public class UltraTabsCollection : IEnumerable
    {
        private readonly UltraTabStripControl owner;
        private readonly List<UltraTab> list = new List<UltraTab>();
        internal UltraTabsCollection(UltraTabStripControl owner) { this.owner = owner; }
        public int Count { get { return list.Count; } }
        public UltraTab this[int index] { get { return list[index]; } }
        public UltraTab this[string key] { get { return list.Find(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public bool Exists(string key) { return this[key] != null; }
        public int IndexOf(UltraTab tab) { return list.IndexOf(tab); }
        public UltraTab Add(string key, string text) { var t = new UltraTab(key, text); Add(t); return t; }
        public void Add(UltraTab tab) { tab.Owner = owner; list.Add(tab); owner.SyncStrip(); }
        public void AddRange(UltraTab[] tabs) { foreach (var t in tabs) { t.Owner = owner; list.Add(t); } owner.SyncStrip(); }
        public void Remove(UltraTab tab) { list.Remove(tab); owner.SyncStrip(); }
        public void Clear() { list.Clear(); owner.SyncStrip(); }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
    }

    public class SelectedTabChangedEventArgs : EventArgs
    {
        public SelectedTabChangedEventArgs(UltraTab previous, UltraTab tab) { PreviousSelectedTab = previous; Tab = tab; }
        public UltraTab PreviousSelectedTab { get; private set; }
        public UltraTab Tab { get; private set; }
    }
    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);

    public class SharedControlsCollection
    {
        private readonly UltraTabStripControl owner;
        internal SharedControlsCollection(UltraTabStripControl owner) { this.owner = owner; }
        public void AddRange(Control[] controls) { var p = owner.EnsurePage(); foreach (var c in controls) if (c.Parent != p) p.Controls.Add(c); }
        public void Add(Control c) { AddRange(new[] { c }); }
        public int Count { get { return owner.SharedControlsPage == null ? 0 : owner.SharedControlsPage.Controls.Count; } }
    }

    /// <summary>The page whose controls every tab of a strip shows.</summary>
    public class UltraTabSharedControlsPage : Panel, System.ComponentModel.ISupportInitialize { public void BeginInit() { } public void EndInit() { } }

    /// <summary>A tab strip: the headers are a WinForms TabControl, the shared page fills the rest.</summary>
    public class UltraTabStripControl : UserControl, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        private readonly TabControl strip = new TabControl { Dock = DockStyle.Top, Height = 24 };
        private UltraTab selected;
        private bool syncing;

        public UltraTabStripControl()
        {
            Tabs = new UltraTabsCollection(this);
            Controls.Add(strip);
            strip.SelectedIndexChanged += (s, e) => { if (!syncing) SelectedTab = strip.SelectedTab == null ? null : (UltraTab)strip.SelectedTab.Tag; };
        }

        public UltraTabsCollection Tabs { get; private set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance ActiveTabAppearance { get; set; } = new Appearance();
        public Appearance SelectedTabAppearance { get; set; } = new Appearance();
        public Appearance ClientAreaAppearance { get; set; } = new Appearance();
        public UltraTabSharedControlsPage SharedControlsPage { get; set; }

        /// <summary>Controls shown on every tab: they live on the shared page.</summary>
        public SharedControlsCollection SharedControls { get { return new SharedControlsCollection(this); } }
        internal UltraTabSharedControlsPage EnsurePage()
        {
            if (SharedControlsPage == null) Controls.Add(new UltraTabSharedControlsPage());
            return SharedControlsPage;
        }
        public bool UseAppStyling { get; set; }
        public UIElementBorderStyle TabBorderStyle { get; set; }

        public UltraTab SelectedTab
        {
            get { return selected; }
            set
            {
                if (selected == value) return;
                var prev = selected;
                selected = value;
                SyncStrip();
                SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(prev, value));
            }
        }
        public UltraTab ActiveTab { get { return SelectedTab; } set { SelectedTab = value; } }

        public event SelectedTabChangedEventHandler SelectedTabChanged;

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is UltraTabSharedControlsPage p) { SharedControlsPage = p; p.Dock = DockStyle.Fill; p.BringToFront(); }
        }

        /// <summary>Shows one header per visible tab and marks the selected one.</summary>
        internal void SyncStrip()
        {
            if (syncing) return;
            syncing = true;
            try
            {
                strip.TabPages.Clear();
                foreach (UltraTab t in Tabs)
                    if (t.Visible) strip.TabPages.Add(new TabPage(t.Text) { Tag = t });
                if (selected == null && strip.TabPages.Count > 0) selected = (UltraTab)strip.TabPages[0].Tag;
                foreach (TabPage p in strip.TabPages) if (p.Tag == selected) strip.SelectedTab = p;
            }
            finally { syncing = false; }
        }
    }
}
