// Stand-in replacement, written for TALBENEX, of the Infragistics NetAdvantage controls that the
// program uses: only the called types and members, doing their work on Windows Forms controls.
// This file: the toolbars manager. It keeps its tools by key, shows its toolbars in its dock area
// (the main menu bar on a MenuStrip, the others on ToolStrips) and raises ToolClick with the tool.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolbars
{
    public enum DockedPosition { Top, Left, Right, Bottom }
    public enum ToolbarStyle { Default, Office2003, WindowsXP }
    public enum ToolDisplayStyle { DefaultForToolType, TextOnlyAlways, TextOnlyInMenus, ImageOnlyOnToolbars, ImageAndText, Image, TextOnly }
    public enum DropDownArrowStyle { Default, None }
    public enum GrabHandleStyle { Default }
    public enum MenuAnimationStyle { Default }

    public class ToolEventArgs : EventArgs
    {
        public ToolEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; }
    }

    public class ToolClickEventArgs : ToolEventArgs
    {
        public ToolClickEventArgs(ToolBase tool) : base(tool) { }
    }

    public delegate void ToolClickEventHandler(object sender, ToolClickEventArgs e);

    public class AppearancesSet
    {
        public Appearance Appearance { get; set; }
    }

    /// <summary>Properties shared by every instance of a tool key; changes show at once on the menus and toolbars.</summary>
    public class ToolPropsBase
    {
        private string caption = "", toolTipText = "";
        private bool visible = true, enabled = true;
        private Shortcut shortcut;
        internal readonly List<ToolStripItem> Items = new List<ToolStripItem>();

        public string Caption { get => caption; set { caption = value ?? ""; Update(); } }
        public string ToolTipText { get => toolTipText; set { toolTipText = value ?? ""; Update(); } }
        public bool Visible { get => visible; set { visible = value; Update(); } }
        public bool Enabled { get => enabled; set { enabled = value; Update(); } }
        public Shortcut Shortcut { get => shortcut; set { shortcut = value; Update(); } }
        public ToolDisplayStyle DisplayStyle { get; set; }
        public AccessibleRole AccessibleRole { get; set; }
        public AppearancesSet AppearancesSmall { get; } = new AppearancesSet();
        public AppearancesSet AppearancesLarge { get; } = new AppearancesSet();

        internal void Update()
        {
            foreach (var item in Items)
            {
                if (!(item is ToolStripControlHost)) item.Text = caption;
                item.ToolTipText = toolTipText;
                item.Visible = visible;
                item.Enabled = enabled;
                if (item is ToolStripMenuItem mi) mi.ShortcutKeyDisplayString = shortcut == Shortcut.None ? null : ToolbarBuilder.ShortcutText(shortcut);
            }
        }
    }

    public class SharedProps : ToolPropsBase { }

    public class InstanceProps
    {
        public bool IsFirstInGroup { get; set; }
    }

    /// <summary>A tool. Tools on toolbars and menus are instances of the manager's tool of the same key,
    /// whose shared properties they show.</summary>
    public class ToolBase
    {
        private readonly SharedProps ownProps = new SharedProps();
        internal UltraToolbarsManager Manager;

        public ToolBase(string key) { Key = key; }
        public string Key { get; }
        public object Tag { get; set; }
        public InstanceProps InstanceProps { get; } = new InstanceProps();

        /// <summary>The manager's tool of this key, or this one when the manager holds none.</summary>
        internal ToolBase Root
        {
            get
            {
                var root = Manager != null && Manager.Tools.Exists(Key) ? Manager.Tools[Key] : null;
                return root ?? this;
            }
        }

        public SharedProps SharedProps => Root.ownProps;
        public SharedProps SharedPropsInternal => ownProps;
        internal virtual void Attach(UltraToolbarsManager manager) { Manager = manager; }
    }

    public class ButtonTool : ToolBase
    {
        public ButtonTool(string key) : base(key) { }
    }

    public class StateButtonTool : ToolBase
    {
        private bool isChecked;
        public StateButtonTool(string key) : base(key) { }
        /// <summary>
        /// The option set key is dropped, so each state button checks and unchecks on its own; in
        /// Infragistics, state buttons that share an option set act as a group, and checking one
        /// unchecks the others.
        /// </summary>
        public StateButtonTool(string key, string optionSetKey) : base(key) { }

        public bool Checked
        {
            get => ((StateButtonTool)Root).isChecked;
            set
            {
                var root = (StateButtonTool)Root;
                root.isChecked = value;
                foreach (var item in root.SharedProps.Items)
                {
                    if (item is ToolStripButton b) b.Checked = value;
                    else if (item is ToolStripMenuItem m) m.Checked = value;
                }
            }
        }
    }

    public class LabelTool : ToolBase
    {
        public LabelTool(string key) : base(key) { }
    }

    public class TextBoxTool : ToolBase
    {
        private string text = "";
        public TextBoxTool(string key) : base(key) { }
        public string Text
        {
            get => ((TextBoxTool)Root).text;
            set
            {
                var root = (TextBoxTool)Root;
                root.text = value ?? "";
                foreach (var box in root.SharedProps.Items.OfType<ToolStripTextBox>()) box.TextBox.Text = root.text;
            }
        }
    }

    public class ComboBoxTool : ToolBase
    {
        private ValueList valueList = new ValueList();
        public ComboBoxTool(string key) : base(key) { }
        /// <summary>
        /// The list is copied into the combo only when its strip is built, and a choice made in the
        /// combo is neither kept on the tool nor reported by any event; Infragistics combo tools
        /// show later list changes and report the selected value.
        /// </summary>
        public ValueList ValueList { get => ((ComboBoxTool)Root).valueList; set => ((ComboBoxTool)Root).valueList = value ?? new ValueList(); }
    }

    public class PopupMenuTool : ToolBase
    {
        public PopupMenuTool(string key) : base(key) { Tools = new ToolsCollection(this); }
        public ToolsCollection Tools { get; }
        /// <summary>
        /// DropDownArrowStyle is only stored, so a popup on a toolbar keeps the arrow of its
        /// ToolStripDropDownButton even when set to None, which hides it in Infragistics.
        /// </summary>
        public DropDownArrowStyle DropDownArrowStyle { get; set; }
        public PopupMenuSettings Settings { get; } = new PopupMenuSettings();

        internal override void Attach(UltraToolbarsManager manager)
        {
            base.Attach(manager);
            foreach (ToolBase t in Tools) t.Attach(manager);
        }
    }

    public class PopupMenuSettings
    {
        public Appearance Appearance { get; set; }
    }

    /// <summary>Tools by position and by key.</summary>
    public class ToolsCollection : IEnumerable
    {
        private readonly List<ToolBase> list = new List<ToolBase>();
        private readonly object owner;

        internal ToolsCollection(object owner) { this.owner = owner; }

        private UltraToolbarsManager Manager =>
            owner as UltraToolbarsManager ?? (owner as ToolBase)?.Manager ?? (owner as UltraToolbar)?.Manager;

        public int Count => list.Count;
        public ToolBase this[int index] => list[index];
        public ToolBase this[string key]
        {
            get
            {
                var tool = list.FirstOrDefault(t => t.Key == key);
                if (tool == null) throw new KeyNotFoundException("Key not found: " + key);
                return tool;
            }
        }
        public bool Exists(string key) => list.Any(t => t.Key == key);

        /// <summary>
        /// A tool added after Build, which runs from EndInit or when a dock area is first created,
        /// shows on no strip until Build runs again; Infragistics shows it at once.
        /// </summary>
        public void Add(ToolBase tool)
        {
            list.Add(tool);
            if (Manager != null) tool.Attach(Manager);
        }

        public void AddRange(ToolBase[] tools) { foreach (var t in tools) Add(t); }
        public IEnumerator GetEnumerator() => list.GetEnumerator();
        internal void AttachAll(UltraToolbarsManager manager) { foreach (var t in list) t.Attach(manager); }
    }

    public class UltraToolbarSettings
    {
        public DefaultableBoolean AllowHiding { get; set; }
        public Appearance Appearance { get; set; }
        public TextPlacement CaptionPlacement { get; set; }
        public GrabHandleStyle GrabHandleStyle { get; set; }
        public ToolDisplayStyle ToolDisplayStyle { get; set; }
    }

    /// <summary>
    /// Build puts every toolbar in the manager's Top dock area, each on its own row ordered by
    /// DockedRow then DockedColumn, and leaves the other dock areas empty; Infragistics places
    /// toolbars that share a row side by side, in the dock area of their own docked position, and
    /// lets them float.
    /// </summary>
    public class UltraToolbar
    {
        private bool visible = true;
        internal UltraToolbarsManager Manager;
        internal ToolStrip Strip;

        public UltraToolbar() : this("") { }
        public UltraToolbar(string key) { Key = key; Tools = new ToolsCollection(this); }

        public string Key { get; }
        public string Text { get; set; }
        public ToolsCollection Tools { get; }
        public int DockedColumn { get; set; }
        public int DockedRow { get; set; }
        /// <summary>
        /// FloatingLocation, FloatingSize and ShowInToolbarList are only stored, as are all the
        /// Settings apart from ToolDisplayStyle: no toolbar floats and none can be hidden or listed
        /// by the user, which Infragistics allows.
        /// </summary>
        public Point FloatingLocation { get; set; }
        public Size FloatingSize { get; set; }
        public bool IsMainMenuBar { get; set; }
        public bool ShowInToolbarList { get; set; } = true;
        public UltraToolbarSettings Settings { get; } = new UltraToolbarSettings();

        public bool Visible
        {
            get => visible;
            set { visible = value; if (Strip != null) { Strip.Visible = value; Strip.Parent?.PerformLayout(); } }
        }
    }

    public class ToolbarsCollection : IEnumerable
    {
        private readonly List<UltraToolbar> list = new List<UltraToolbar>();
        private readonly UltraToolbarsManager manager;
        internal ToolbarsCollection(UltraToolbarsManager manager) { this.manager = manager; }

        public int Count => list.Count;
        public UltraToolbar this[int index] => list[index];
        public UltraToolbar this[string key] => list.First(t => t.Key == key);

        public void Add(UltraToolbar toolbar)
        {
            list.Add(toolbar);
            toolbar.Manager = manager;
            toolbar.Tools.AttachAll(manager);
        }

        public void AddRange(UltraToolbar[] toolbars) { foreach (var t in toolbars) Add(t); }
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class ToolbarSettings
    {
        /// <summary>
        /// AllowDockTop is only stored and docking is never limited by it.
        /// </summary>
        public DefaultableBoolean AllowDockTop { get; set; }
    }

    public class UltraToolbarsManager : Component, ISupportInitialize, IMessageFilter
    {
        private bool enabled = true;
        internal readonly List<UltraToolbarsDockArea> DockAreas = new List<UltraToolbarsDockArea>();
        internal bool Built;

        public UltraToolbarsManager() { Tools = new ToolsCollection(this); Toolbars = new ToolbarsCollection(this); }
        public UltraToolbarsManager(IContainer container) : this() { container?.Add(this); }

        public ToolsCollection Tools { get; }
        public ToolbarsCollection Toolbars { get; }
        public AppearancesCollection Appearances { get; } = new AppearancesCollection();
        public ToolbarSettings ToolbarSettings { get; } = new ToolbarSettings();
        /// <summary>
        /// Of the properties from here to UseLargeImagesOnToolbar, only DockWithinContainer (to
        /// match the form for shortcuts), the two image lists, ShowToolTips and
        /// UseLargeImagesOnToolbar are read. The rest are only stored, so menus, style, animation,
        /// tooltips and customizing keep ToolStrip defaults rather than the Infragistics behaviour
        /// these properties set.
        /// </summary>
        public Appearance Appearance { get; set; }
        public ToolBase ActiveTool { get; set; }
        public bool AlwaysShowFullMenus { get; set; }
        public int DesignerFlags { get; set; }
        public ContainerControl DockWithinContainer { get; set; }
        public ImageList ImageListLarge { get; set; }
        public ImageList ImageListSmall { get; set; }
        public bool LockToolbars { get; set; }
        public MenuAnimationStyle MenuAnimationStyle { get; set; }
        public int ShowFullMenusDelay { get; set; }
        public bool ShowMenuShadows { get; set; }
        public bool ShowQuickCustomizeButton { get; set; }
        public bool ShowShortcutsInToolTips { get; set; }
        public bool ShowToolTips { get; set; } = true;
        public ToolbarStyle Style { get; set; }
        public bool UseLargeImagesOnToolbar { get; set; }

        public event ToolClickEventHandler ToolClick;

        public bool Enabled
        {
            get => enabled;
            set { enabled = value; foreach (var a in DockAreas) a.Enabled = value; }
        }

        internal void OnToolClick(ToolBase tool)
        {
            var root = tool.Root;
            if (!enabled || !root.SharedProps.Enabled) return;
            if (root is StateButtonTool sb) sb.Checked = !sb.Checked;
            ToolClick?.Invoke(this, new ToolClickEventArgs(root));
        }

        public void BeginInit() { }
        public void EndInit() { Build(); }

        /// <summary>A key pressed in the manager's form clicks the enabled tool whose Shortcut it is.</summary>
        public bool PreFilterMessage(ref Message m)
        {
            const int WM_KEYDOWN = 0x100, WM_SYSKEYDOWN = 0x104;
            if ((m.Msg != WM_KEYDOWN && m.Msg != WM_SYSKEYDOWN) || !enabled || DockWithinContainer == null) return false;
            var form = Control.FromHandle(m.HWnd)?.FindForm();
            var own = DockWithinContainer as Form ?? DockWithinContainer.FindForm();
            if (form == null || form != own || !form.Enabled) return false;
            var keys = (Keys)(int)m.WParam | Control.ModifierKeys;
            var tool = Tools.Cast<ToolBase>().FirstOrDefault(t => t.SharedProps.Shortcut != Shortcut.None
                && (Keys)(int)t.SharedProps.Shortcut == keys && t.SharedProps.Enabled && t.SharedProps.Visible);
            if (tool == null) return false;
            OnToolClick(tool);
            return true;
        }

        protected override void Dispose(bool disposing)
        {
            if (Built) Application.RemoveMessageFilter(this);
            base.Dispose(disposing);
        }

        internal void Build()
        {
            if (!Built) Application.AddMessageFilter(this);
            Built = true;
            var top = DockAreas.FirstOrDefault(a => a.DockedPosition == DockedPosition.Top);
            if (top == null) return;
            top.SuspendLayout();
            foreach (var t in Toolbars.Cast<UltraToolbar>().Where(t => t.Strip != null)) top.Controls.Remove(t.Strip);
            var ordered = Toolbars.Cast<UltraToolbar>().OrderBy(t => t.DockedRow).ThenBy(t => t.DockedColumn).ToList();
            foreach (var toolbar in ordered)
            {
                toolbar.Strip = ToolbarBuilder.BuildStrip(this, toolbar);
                top.Controls.Add(toolbar.Strip);
            }
            top.ResumeLayout(true);
        }
    }

    /// <summary>Where the manager's toolbars dock: a strip of the form's edge holding their ToolStrips.</summary>
    public class UltraToolbarsDockArea : Control
    {
        private DockedPosition dockedPosition;
        private UltraToolbarsManager manager;

        public UltraToolbarsDockArea() { Dock = DockStyle.Top; }

        public DockedPosition DockedPosition
        {
            get => dockedPosition;
            set
            {
                dockedPosition = value;
                Dock = value == DockedPosition.Bottom ? DockStyle.Bottom : value == DockedPosition.Left ? DockStyle.Left
                     : value == DockedPosition.Right ? DockStyle.Right : DockStyle.Top;
            }
        }

        public UltraToolbarsManager ToolbarsManager
        {
            get => manager;
            set
            {
                manager?.DockAreas.Remove(this);
                manager = value;
                if (value != null && !value.DockAreas.Contains(this)) value.DockAreas.Add(this);
            }
        }

        protected override void OnCreateControl()
        {
            if (manager != null && !manager.Built) manager.Build();
            base.OnCreateControl();
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            int y = 0;
            foreach (Control c in Controls)
            {
                if (c.Tag is UltraToolbar t && !t.Visible) continue;
                c.SetBounds(0, y, ClientSize.Width, c.PreferredSize.Height);
                y += c.Height;
            }
            if (Dock == DockStyle.Top || Dock == DockStyle.Bottom) { if (Height != y) Height = y; }
            else if (Width != 0 && Controls.Count == 0) Width = 0;
            base.OnLayout(levent);
        }

    }

    /// <summary>Turns toolbars and popup menus into ToolStrip items bound to their tools.</summary>
    internal static class ToolbarBuilder
    {
        internal static string ShortcutText(Shortcut s) =>
            new KeysConverter().ConvertToString((Keys)(int)s);

        internal static ToolStrip BuildStrip(UltraToolbarsManager m, UltraToolbar toolbar)
        {
            ToolStrip strip = toolbar.IsMainMenuBar ? new MenuStrip() : new ToolStrip();
            strip.Dock = DockStyle.None;
            strip.AutoSize = false;
            strip.GripStyle = ToolStripGripStyle.Hidden;
            strip.Text = toolbar.Text;
            strip.Tag = toolbar;
            strip.ShowItemToolTips = m.ShowToolTips;
            strip.ImageList = m.UseLargeImagesOnToolbar ? m.ImageListLarge : m.ImageListSmall;
            if (m.UseLargeImagesOnToolbar && m.ImageListLarge != null) strip.ImageScalingSize = m.ImageListLarge.ImageSize;
            strip.Visible = toolbar.Visible;
            foreach (ToolBase tool in toolbar.Tools)
            {
                if (tool.InstanceProps.IsFirstInGroup && strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                strip.Items.Add(BuildItem(m, tool, !toolbar.IsMainMenuBar, toolbar.Settings.ToolDisplayStyle));
            }
            return strip;
        }

        private static ToolStripItem BuildItem(UltraToolbarsManager m, ToolBase tool, bool onToolbar, ToolDisplayStyle barStyle)
        {
            var root = tool.Root;
            var props = root.SharedProps;
            ToolStripItem item;
            if (root is PopupMenuTool popup)
            {
                var menu = onToolbar ? (ToolStripDropDownItem)new ToolStripDropDownButton() : new ToolStripMenuItem();
                foreach (ToolBase child in popup.Tools)
                {
                    if (child.InstanceProps.IsFirstInGroup && menu.DropDownItems.Count > 0) menu.DropDownItems.Add(new ToolStripSeparator());
                    menu.DropDownItems.Add(BuildItem(m, child, false, barStyle));
                }
                item = menu;
            }
            else if (root is LabelTool) item = new ToolStripLabel();
            else if (root is TextBoxTool tb)
            {
                var box = new ToolStripTextBox();
                box.TextBox.Text = tb.Text;
                box.TextChanged += (s, e) => tb.Text = box.TextBox.Text;
                item = box;
            }
            else if (root is ComboBoxTool cb)
            {
                var combo = new ToolStripComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
                foreach (ValueListItem v in cb.ValueList.ValueListItems) combo.Items.Add(v);
                item = combo;
            }
            else if (onToolbar) item = new ToolStripButton();
            else item = new ToolStripMenuItem();

            if (root is ButtonTool || root is StateButtonTool) item.Click += (s, e) => m.OnToolClick(root);
            if (root is StateButtonTool st)
            {
                if (item is ToolStripButton b) b.Checked = st.Checked;
                if (item is ToolStripMenuItem mi) mi.Checked = st.Checked;
            }

            var style = props.DisplayStyle == ToolDisplayStyle.DefaultForToolType ? barStyle : props.DisplayStyle;
            var images = onToolbar && m.UseLargeImagesOnToolbar ? m.ImageListLarge : m.ImageListSmall;
            var appearance = onToolbar && m.UseLargeImagesOnToolbar ? props.AppearancesLarge.Appearance : props.AppearancesSmall.Appearance;
            var image = appearance == null ? null : m.Appearances.Resolve(appearance).ResolveImage(images);
            bool textOnly = style == ToolDisplayStyle.TextOnlyAlways || (onToolbar && (style == ToolDisplayStyle.TextOnly || style == ToolDisplayStyle.TextOnlyInMenus));
            if (image != null && !textOnly) item.Image = image;
            if (onToolbar && !(item is ToolStripControlHost))
                item.DisplayStyle = image == null || textOnly ? ToolStripItemDisplayStyle.Text
                    : style == ToolDisplayStyle.ImageOnlyOnToolbars || style == ToolDisplayStyle.Image ? ToolStripItemDisplayStyle.Image
                    : ToolStripItemDisplayStyle.ImageAndText;
            item.Name = root.Key;
            item.Tag = root;
            props.Items.Add(item);
            props.Update();
            return item;
        }
    }
}
