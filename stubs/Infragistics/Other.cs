// Stand-in replacement, written for TALBENEX, of the Infragistics NetAdvantage controls that the
// program uses: only the called types and members, doing their work on Windows Forms controls.
// This file: print document, status bar, tree, calendar info, and the licence types that part 007
// derives from. Those check nothing and let nothing pass: there is no licence key or file.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.Printing
{
    /// <summary>Prints through PrintDocument: the callers draw in its PrintPage event.</summary>
    public class UltraPrintDocument : PrintDocument
    {
        public UltraPrintDocument(IContainer container) { container?.Add(this); }

        // Mono's print dialog leaves its controller on the document, and so does Mono's preview: a
        // preview after a print then goes to the printer (its page stays grey), and a print after a
        // preview goes into the preview. Each job, once ended by its own controller, leaves a new one.
        protected override void OnEndPrint(PrintEventArgs e)
        {
            base.OnEndPrint(e);
            PrintController = new EndThenReset(PrintController);
        }

        /// <summary>Ends the job on the controller that ran it, then sets the document a new one.</summary>
        sealed class EndThenReset : PrintController
        {
            readonly PrintController used;
            public EndThenReset(PrintController used) { this.used = used; }
            public override bool IsPreview => used.IsPreview;
            public override void OnStartPrint(PrintDocument document, PrintEventArgs e) => used.OnStartPrint(document, e);
            public override Graphics OnStartPage(PrintDocument document, PrintPageEventArgs e) => used.OnStartPage(document, e);
            public override void OnEndPage(PrintDocument document, PrintPageEventArgs e) => used.OnEndPage(document, e);
            public override void OnEndPrint(PrintDocument document, PrintEventArgs e)
            {
                used.OnEndPrint(document, e);
                document.PrintController = new StandardPrintController();
            }
        }
    }
}

namespace Infragistics.Win.UltraWinStatusBar
{
    public class UltraStatusBar : StatusBar { }
}

namespace Infragistics.Win.UltraWinTree
{
    public enum NodeStyle { Default, Standard, CheckBox }

    public class NodeOverride
    {
        internal Action Changed;
        private NodeStyle nodeStyle;
        public NodeStyle NodeStyle { get => nodeStyle; set { nodeStyle = value; Changed?.Invoke(); } }
    }

    /// <summary>Nodes of a tree or of a node, each an UltraTreeNode kept in the TreeView's own nodes.</summary>
    public class TreeNodesCollection : IEnumerable
    {
        private readonly TreeNodeCollection nodes;
        internal TreeNodesCollection(TreeNodeCollection nodes) { this.nodes = nodes; }
        public int Count => nodes.Count;
        public UltraTreeNode this[int index] => (UltraTreeNode)nodes[index];
        public UltraTreeNode this[string key] => (UltraTreeNode)nodes[key];
        public UltraTreeNode Add(string key, string text)
        {
            var node = new UltraTreeNode(key, text);
            nodes.Add(node);
            return node;
        }
        public void Clear() => nodes.Clear();
        public IEnumerator GetEnumerator() => nodes.GetEnumerator();
    }

    public class UltraTreeNode : TreeNode
    {
        public UltraTreeNode(string key, string text) : base(text)
        {
            Name = key;
            Nodes = new TreeNodesCollection(base.Nodes);
            Override.Changed = () => { if (TreeView != null && Override.NodeStyle == NodeStyle.CheckBox) TreeView.CheckBoxes = true; };
        }
        public string Key => Name;
        public new TreeNodesCollection Nodes { get; }
        public List<Image> LeftImages { get; } = new List<Image>();
        public NodeOverride Override { get; } = new NodeOverride();
        public CheckState CheckedState
        {
            get => Checked ? CheckState.Checked : CheckState.Unchecked;
            set => Checked = value != CheckState.Unchecked;
        }
    }

    public class UltraTree : TreeView, ISupportInitialize
    {
        public UltraTree() { Nodes = new TreeNodesCollection(base.Nodes); }
        public new TreeNodesCollection Nodes { get; }

        /// <summary>The node of that key at any depth, or Nothing.</summary>
        public UltraTreeNode GetNodeByKey(string key) => base.Nodes.Find(key, true).OfType<UltraTreeNode>().FirstOrDefault();

        public List<UltraTreeNode> SelectedNodes =>
            SelectedNode is UltraTreeNode n ? new List<UltraTreeNode> { n } : new List<UltraTreeNode>();

        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Infragistics.Win.UltraWinSchedule
{
    public class DataBindingsBase
    {
        public Control BindingContextControl { get; set; }
    }

    public class UltraCalendarInfo : Component
    {
        public UltraCalendarInfo(IContainer container) { container?.Add(this); }
        public DataBindingsBase DataBindingsForAppointments { get; } = new DataBindingsBase();
        public DataBindingsBase DataBindingsForOwners { get; } = new DataBindingsBase();
    }
}

namespace Infragistics.Shared
{
    /// <summary>Names a product; carries data only.</summary>
    public abstract class UltraProductInfoBase
    {
        protected UltraProductInfoBase(string productName, string productCode, string productId, Guid productGuid, bool isSuite, int majorVersion, int minorVersion)
        {
            ProductName = productName; ProductCode = productCode; ProductGuid = productGuid;
            MajorVersion = majorVersion; MinorVersion = minorVersion;
        }
        public string ProductName { get; }
        public string ProductCode { get; }
        public Guid ProductGuid { get; }
        public int MajorVersion { get; }
        public int MinorVersion { get; }
    }

    public class UltraProductInfo : UltraProductInfoBase
    {
        public UltraProductInfo(string productName, string productCode, string productId, Guid productGuid, bool isSuite, int majorVersion, int minorVersion)
            : base(productName, productCode, productId, productGuid, isSuite, majorVersion, minorVersion) { }
    }

    /// <summary>The attribute a component's licence attribute derives from: it names the component and the
    /// products whose licence covers it. Nothing here reads, makes or accepts a licence.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public abstract class UltraLicenseBaseAttribute : Attribute
    {
        protected UltraLicenseBaseAttribute(string componentName) { ComponentName = componentName; }
        public string ComponentName { get; }
        public abstract UltraProductInfoBase[] GetLicensedWithProducts();
    }
}
