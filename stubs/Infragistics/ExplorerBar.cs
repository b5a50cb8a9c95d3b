// Stand-in replacement, written for TALBENEX, of the Infragistics NetAdvantage controls that the
// program uses: only the called types and members, doing their work on Windows Forms controls.
// This file: the explorer bar, a scrolling panel of group headers and their item links.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinExplorerBar
{
    public enum GroupStyle { Default }
    public enum UltraExplorerBarViewStyle { Default }

    public class ItemEventArgs : EventArgs
    {
        public ItemEventArgs(UltraExplorerBarItem item) { Item = item; }
        public UltraExplorerBarItem Item { get; }
    }

    public delegate void ItemClickEventHandler(object sender, ItemEventArgs e);

    public class AppearancesSet
    {
        public Appearance Appearance { get; set; }
    }

    public class UltraExplorerBarItemSettings
    {
        private DefaultableBoolean enabled;
        internal Action Changed;
        public AppearancesSet AppearancesSmall { get; } = new AppearancesSet();
        public DefaultableBoolean Enabled { get => enabled; set { enabled = value; Changed?.Invoke(); } }
    }

    public class UltraExplorerBarGroupSettings
    {
        /// <summary>
        /// Style is stored and never read, so every group shows its items as a list of links; in
        /// Infragistics the group style changes how a group shows its items.
        /// </summary>
        public GroupStyle Style { get; set; }
    }

    public class UltraExplorerBarItem
    {
        internal Label Link;
        public UltraExplorerBarItem() { Settings.Changed = () => { if (Link != null) Link.Enabled = Enabled; }; }
        public string Key { get; set; }
        public string Text { get; set; }
        public object Tag { get; set; }
        public string ToolTipText { get; set; }
        public UltraExplorerBarItemSettings Settings { get; } = new UltraExplorerBarItemSettings();
        internal bool Enabled => Settings.Enabled != DefaultableBoolean.False;
    }

    public class UltraExplorerBarItemsCollection : IEnumerable
    {
        private readonly List<UltraExplorerBarItem> list = new List<UltraExplorerBarItem>();
        public int Count => list.Count;
        public UltraExplorerBarItem this[int index] => list[index];
        public UltraExplorerBarItem this[string key] => list.First(i => i.Key == key);
        /// <summary>
        /// Items added here, or an item Text changed, after the group is in the bar show only when
        /// Groups.AddRange rebuilds the controls; Infragistics shows such changes at once.
        /// </summary>
        public void AddRange(UltraExplorerBarItem[] items) => list.AddRange(items);
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class UltraExplorerBarGroup
    {
        private bool expanded = true;
        internal UltraExplorerBar Owner;
        public string Key { get; set; }
        public string Text { get; set; }
        public object Tag { get; set; }
        public UltraExplorerBarItemsCollection Items { get; } = new UltraExplorerBarItemsCollection();
        public bool Expanded { get => expanded; set { expanded = value; Owner?.PerformLayout(); } }
    }

    public class UltraExplorerBarGroupsCollection : IEnumerable
    {
        private readonly List<UltraExplorerBarGroup> list = new List<UltraExplorerBarGroup>();
        private readonly UltraExplorerBar owner;
        internal UltraExplorerBarGroupsCollection(UltraExplorerBar owner) { this.owner = owner; }
        public int Count => list.Count;
        public UltraExplorerBarGroup this[int index] => list[index];
        public UltraExplorerBarGroup this[string key] => list.First(g => g.Key == key);
        public void AddRange(UltraExplorerBarGroup[] groups)
        {
            foreach (var g in groups) { g.Owner = owner; list.Add(g); }
            owner.Rebuild();
        }
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    /// <summary>Shows each group as a header with its items below; a click on an item raises ItemClick.</summary>
    public class UltraExplorerBar : Panel, ISupportInitialize
    {
        private readonly ToolTip tips = new ToolTip();

        public UltraExplorerBar() { Groups = new UltraExplorerBarGroupsCollection(this); AutoScroll = true; }

        public UltraExplorerBarGroupsCollection Groups { get; }
        public UltraExplorerBarGroupSettings GroupSettings { get; } = new UltraExplorerBarGroupSettings();
        /// <summary>
        /// These four properties are only stored: the bar looks and behaves as a plain Panel and
        /// uses only ImageListSmall, while Infragistics applies each of them.
        /// </summary>
        public DefaultableBoolean AcceptsFocus { get; set; }
        public Appearance Appearance { get; set; }
        public ImageList ImageListLarge { get; set; }
        public ImageList ImageListSmall { get; set; }
        public UltraExplorerBarViewStyle ViewStyle { get; set; }

        public event ItemClickEventHandler ItemClick;

        internal void Rebuild()
        {
            SuspendLayout();
            Controls.Clear();
            foreach (UltraExplorerBarGroup group in Groups)
            {
                var g = group;
                var header = new Label { Text = g.Text, Font = new Font(Font, FontStyle.Bold), BackColor = SystemColors.ActiveCaption, ForeColor = SystemColors.ActiveCaptionText, Height = 24, TextAlign = ContentAlignment.MiddleLeft, Tag = g };
                header.Click += (s, e) => g.Expanded = !g.Expanded;
                Controls.Add(header);
                foreach (UltraExplorerBarItem it in g.Items)
                {
                    var item = it;
                    var link = new Label { Text = item.Text, Height = 20, TextAlign = ContentAlignment.MiddleLeft, ImageAlign = ContentAlignment.MiddleLeft, Padding = new Padding(20, 0, 0, 0), Tag = item, Enabled = item.Enabled, Cursor = Cursors.Hand };
                    var image = item.Settings.AppearancesSmall.Appearance?.ResolveImage(ImageListSmall);
                    if (image != null) link.Image = image;
                    if (!string.IsNullOrEmpty(item.ToolTipText)) tips.SetToolTip(link, item.ToolTipText);
                    link.Click += (s, e) => PerformItemClick(item);
                    item.Link = link;
                    Controls.Add(link);
                }
            }
            ResumeLayout(true);
        }

        /// <summary>Raises ItemClick for the item, as a click on it does, when it is enabled.</summary>
        private void PerformItemClick(UltraExplorerBarItem item)
        {
            if (item.Enabled) ItemClick?.Invoke(this, new ItemEventArgs(item));
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            int y = AutoScrollPosition.Y;
            bool shown = true;
            foreach (Control c in Controls)
            {
                if (c.Tag is UltraExplorerBarGroup g) shown = g.Expanded;
                else if (!shown) { c.Visible = false; continue; }
                c.Visible = true;
                c.SetBounds(0, y, ClientSize.Width, c.Height);
                y += c.Height;
            }
            base.OnLayout(levent);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
