// Stand-in replacement, written for TALBENEX, of the Infragistics NetAdvantage controls that the
// program uses: only the called types and members, doing their work on Windows Forms controls.
// This file: the shared looks (Appearance) and the value lists behind combos and option sets.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public enum DefaultableBoolean { Default, True, False }
    public enum Alpha { Default, Opaque, UseAlphaLevel }
    public enum GradientStyle { Default, Vertical, Horizontal }
    public enum GradientAlignment { Default, Element }
    public enum VAlign { Default, Middle }
    public enum TextPlacement { Default }
    public enum DropDownStyle { Default, DropDown, DropDownList }
    public enum ButtonDisplayStyle { Always }
    public enum EmbeddableElementDisplayStyle { Default, Office2003, WindowsXPCommand, WindowsXPCommandButton }
    public enum UIElementBorderStyle { Default, None, Rounded1Filled }
    public enum UIElementButtonStyle
    {
        Default, Automatic, FlatBorderless, Office2000Button, OfficeXPButton, OfficeXPToolbarButton, Office2003Button,
        Office2003Toolbar, Office2003ToolbarButton, WindowsXPButton, WindowsXPCommandButton, VisualStudio2005Button,
        Office2003, VisualStudio2005Toolbar, Office2007ButtonForm, VistaButton, WindowsVista, WindowsVistaButton
    }

    /// <summary>Looks of an element: stored values; images are an Image or an index into an ImageList.</summary>
    public class Appearance
    {
        public Appearance() { }
        public Appearance(string key, int id) { Key = key; Id = id; }
        public string Key { get; set; }
        internal int Id { get; set; }
        public short AlphaLevel { get; set; }
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public Alpha BackColorAlpha { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public Color ForeColor { get; set; }
        public object Image { get; set; }
        public object Tag { get; set; }
        public VAlign TextVAlign { get; set; }

        /// <summary>The image this appearance names, looked up in the given image list when it is an index.</summary>
        internal Image ResolveImage(ImageList images)
        {
            if (Image is Image img) return img;
            if (Image is int i && images != null && i >= 0 && i < images.Images.Count) return images.Images[i];
            return null;
        }
    }

    /// <summary>An appearance that stands for the one of the same id in a manager's Appearances.</summary>
    public class LinkedAppearance : Appearance
    {
        public LinkedAppearance(int id) { Id = id; }
    }

    public class AppearancesCollection : List<Appearance>
    {
        internal Appearance Resolve(Appearance a)
        {
            if (a is LinkedAppearance) return Find(x => !(x is LinkedAppearance) && x.Id == a.Id) ?? a;
            return a;
        }
    }

    public class ValueListItem
    {
        public ValueListItem() { }
        public ValueListItem(object dataValue) { DataValue = dataValue; }
        public ValueListItem(object dataValue, string displayText) { DataValue = dataValue; DisplayText = displayText; }
        public object DataValue { get; set; }
        private string displayText;
        public string DisplayText
        {
            get => displayText ?? (DataValue == null ? "" : DataValue.ToString());
            set => displayText = value;
        }
        public Appearance Appearance { get; set; } = new Appearance();
        public override string ToString() => DisplayText;
    }

    /// <summary>Items of a value list; tells its owner control of every change.</summary>
    public class ValueListItemsCollection : IEnumerable
    {
        private readonly List<ValueListItem> items = new List<ValueListItem>();
        /// <summary>Raised with the item added, or with Nothing when the items were cleared.</summary>
        internal event Action<ValueListItem> Changed;

        public int Count => items.Count;
        public ValueListItem this[int index] => items[index];
        public ValueListItem Add(ValueListItem item) { items.Add(item); Changed?.Invoke(item); return item; }
        public ValueListItem Add(object dataValue) => Add(new ValueListItem(dataValue));
        public ValueListItem Add(object dataValue, string displayText) => Add(new ValueListItem(dataValue, displayText));
        public void Clear() { items.Clear(); Changed?.Invoke(null); }
        public int IndexOf(ValueListItem item) => items.IndexOf(item);
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class ValueList
    {
        public ValueList() { }
        public ValueList(int key) { }
        public int DropDownListMinWidth { get; set; }
        public ValueListItemsCollection ValueListItems { get; } = new ValueListItemsCollection();
    }
}
