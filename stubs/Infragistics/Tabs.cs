// Stand-in replacement, written for TALBENEX, of the Infragistics NetAdvantage controls that the
// program uses: only the called types and members, doing their work on Windows Forms controls.
// This file: the tab control on TabControl; each UltraTab shows its page as a TabPage.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTabs
{
    public enum TabLayoutStyle { Default, ScrollingPreviousTab, MultiRowSizeToFit }
    public enum ScrollArrowStyle { Default }
}

namespace Infragistics.Win.UltraWinTabControl
{
    using Infragistics.Win.UltraWinTabs;

    public enum ViewStyle { Default, Office2003, Office2007 }
    public enum UltraTabControlStyle { Default }

    public class SelectedTabChangedEventArgs : EventArgs
    {
        public SelectedTabChangedEventArgs(UltraTab tab) { Tab = tab; }
        public UltraTab Tab { get; }
    }

    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);

    public class UltraTabPageControl : TabPage
    {
        public UltraTab Tab { get; internal set; }
    }

    /// <summary>The page of controls that shows on every tab; here it is a page like the others, shown on none.</summary>
    public class UltraTabSharedControlsPage : TabPage { }

    public class UltraTab
    {
        private string text = "";
        private bool visible = true;
        private UltraTabPageControl page;
        internal UltraTabControl Owner;

        public string Key { get; set; }
        public Appearance Appearance { get; set; }

        public string Text
        {
            get => text;
            set { text = value ?? ""; if (page != null) page.Text = text; }
        }

        public bool Visible
        {
            get => visible;
            set { visible = value; Owner?.SyncPages(); }
        }

        public UltraTabPageControl TabPage
        {
            get => page;
            set { page = value; if (page != null) { page.Tab = this; page.Text = text; } }
        }
    }

    public class UltraTabsCollection : IEnumerable
    {
        private readonly List<UltraTab> list = new List<UltraTab>();
        private readonly UltraTabControl owner;
        internal UltraTabsCollection(UltraTabControl owner) { this.owner = owner; }

        public int Count => list.Count;
        public UltraTab this[int index] => list[index];
        public UltraTab this[string key] => list.First(t => t.Key == key);

        public void AddRange(UltraTab[] tabs)
        {
            foreach (var t in tabs) { t.Owner = owner; list.Add(t); }
            owner.SyncPages();
        }

        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class UltraTabControl : TabControl, ISupportInitialize
    {
        private bool syncing;
        private UltraTab lastSelected;

        public UltraTabControl() { Tabs = new UltraTabsCollection(this); }

        public UltraTabsCollection Tabs { get; }
        /// <summary>
        /// These properties are only stored, so the tabs draw as a plain TabControl whatever style
        /// is set; in Infragistics they change the look and layout of the tabs.
        /// </summary>
        public new Appearance Appearance { get; set; }
        public bool FlatMode { get; set; }
        public ScrollArrowStyle ScrollArrowStyle { get; set; }
        public UltraTabSharedControlsPage SharedControlsPage { get; set; }
        public UltraTabControlStyle Style { get; set; }
        public UIElementButtonStyle TabButtonStyle { get; set; }
        public TabLayoutStyle TabLayoutStyle { get; set; }
        public ViewStyle ViewStyle { get; set; }

        public event SelectedTabChangedEventHandler SelectedTabChanged;

        public new UltraTab SelectedTab
        {
            get => (base.SelectedTab as UltraTabPageControl)?.Tab;
            set { if (value?.TabPage != null && TabPages.Contains(value.TabPage)) base.SelectedTab = value.TabPage; }
        }

        public UltraTab ActiveTab { get => SelectedTab; set => SelectedTab = value; }

        /// <summary>Shows the pages of the visible tabs, in the tabs' order.</summary>
        internal void SyncPages()
        {
            var selected = SelectedTab;
            syncing = true;
            SuspendLayout();
            var wanted = Tabs.Cast<UltraTab>().Where(t => t.Visible && t.TabPage != null).Select(t => (TabPage)t.TabPage).ToList();
            foreach (var p in TabPages.Cast<TabPage>().Where(p => !wanted.Contains(p)).ToList()) TabPages.Remove(p);
            for (int i = 0; i < wanted.Count; i++)
            {
                if (i < TabPages.Count && TabPages[i] == wanted[i]) continue;
                if (TabPages.Contains(wanted[i])) TabPages.Remove(wanted[i]);
                TabPages.Insert(i, wanted[i]);
            }
            foreach (UltraTab t in Tabs)
                if (t.TabPage != null && t.Appearance?.Image is int index) t.TabPage.ImageIndex = index;
            ResumeLayout();
            syncing = false;
            if (selected != null && selected.Visible) SelectedTab = selected;
            RaiseIfChanged();
        }

        private void RaiseIfChanged()
        {
            var now = SelectedTab;
            if (now == lastSelected) return;
            lastSelected = now;
            SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(now));
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (!syncing) RaiseIfChanged();
        }

        public void BeginInit() { }
        public void EndInit() { SyncPages(); }
    }
}
