// Stand-in replacement, written for TALBENEX, of the Infragistics NetAdvantage controls that the
// program uses: only the called types and members, doing their work on Windows Forms controls.
// This file: button, label and the editors, each on the Windows Forms control that does its job.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    public class UltraButton : Button, ISupportInitialize
    {
        public Appearance Appearance { get; set; } = new Appearance();
        /// <summary>
        /// ButtonStyle is only stored in this stub and has no effect on how the button is drawn,
        /// unlike Infragistics, where it sets the button's look.
        /// </summary>
        public UIElementButtonStyle ButtonStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UltraLabel : Label, ISupportInitialize
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public UIElementBorderStyle BorderStyleInner { get; set; }
        public bool FlatMode { get; set; }
        public new Size Padding
        {
            get => new Size(base.Padding.Left, base.Padding.Top);
            set => base.Padding = new Padding(value.Width, value.Height, value.Width, value.Height);
        }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Infragistics.Win.UltraWinEditors
{
    public class UltraTextEditor : TextBox, ISupportInitialize
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public event EventHandler ValueChanged;
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            ValueChanged?.Invoke(this, e);
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UltraCheckEditor : CheckBox, ISupportInitialize
    {
        /// <summary>
        /// ButtonStyle and FlatMode are only stored here and do not change how the check box is
        /// drawn, unlike Infragistics, where they set its look.
        /// </summary>
        public UIElementButtonStyle ButtonStyle { get; set; }
        public bool FlatMode { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A combo on ComboBox whose items are ValueListItems; Value is the chosen item's DataValue.</summary>
    public class UltraComboEditor : ComboBox, ISupportInitialize
    {
        private object lastValue;
        private int committedIndex = -1;

        public UltraComboEditor()
        {
            Items.Changed += SyncItems;
            base.DropDownStyle = ComboBoxStyle.DropDown;
        }

        public new ValueListItemsCollection Items { get; } = new ValueListItemsCollection();
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public UIElementButtonStyle ButtonStyle { get; set; }
        public int MaxMRUItems { get; set; }
        public bool ReadOnly { get; set; }
        public event EventHandler ValueChanged;

        public new DropDownStyle DropDownStyle
        {
            get => base.DropDownStyle == ComboBoxStyle.DropDownList ? DropDownStyle.DropDownList : DropDownStyle.DropDown;
            set => base.DropDownStyle = value == DropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
        }

        public new ValueListItem SelectedItem
        {
            get => SelectedIndex >= 0 && SelectedIndex < Items.Count ? Items[SelectedIndex] : null;
            set => SelectedIndex = value == null ? -1 : Items.IndexOf(value);
        }

        public object Value
        {
            get
            {
                var item = SelectedItem;
                if (item != null) return item.DataValue;
                return base.DropDownStyle == ComboBoxStyle.DropDownList || Text.Length == 0 ? null : Text;
            }
            set
            {
                int index = -1;
                for (int i = 0; i < Items.Count && value != null; i++)
                    if (Equals(Items[i].DataValue, value) || Convert.ToString(Items[i].DataValue) == Convert.ToString(value)) { index = i; break; }
                SelectedIndex = index;
                if (index < 0 && base.DropDownStyle != ComboBoxStyle.DropDownList) Text = value == null ? "" : value.ToString();
                RaiseIfChanged();
            }
        }

        private void SyncItems(ValueListItem added)
        {
            if (added != null) base.Items.Add(added);
            else base.Items.Clear();
            RaiseIfChanged();
        }

        private void RaiseIfChanged()
        {
            object v = Value;
            if (Equals(v, lastValue)) return;
            lastValue = v;
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            RaiseIfChanged();
        }

        protected override void OnSelectionChangeCommitted(EventArgs e)
        {
            if (ReadOnly) { SelectedIndex = committedIndex; return; }
            committedIndex = SelectedIndex;
            base.OnSelectionChangeCommitted(e);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            RaiseIfChanged();
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (ReadOnly) e.Handled = true;
            base.OnKeyPress(e);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A date editor on DateTimePicker; its Value and DateTime are the date.</summary>
    public class UltraDateTimeEditor : DateTimePicker, ISupportInitialize
    {
        public UIElementButtonStyle ButtonStyle { get; set; }
        public EmbeddableElementDisplayStyle DisplayStyle { get; set; }
        public ButtonDisplayStyle SpinButtonDisplayStyle { get; set; }

        /// <summary>
        /// Value stays the DateTimePicker's DateTime here, so it can never be null, unlike
        /// Infragistics, where Value is an object that may be null for an empty date.
        /// </summary>
        public DateTime DateTime { get => base.Value; set => base.Value = value; }

        public string FormatString
        {
            get => CustomFormat;
            set { CustomFormat = value; Format = string.IsNullOrEmpty(value) ? DateTimePickerFormat.Short : DateTimePickerFormat.Custom; }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A set of radio buttons, one per item; CheckedIndex is the chosen one.</summary>
    public class UltraOptionSet : Panel, ISupportInitialize
    {
        private int checkedIndex = -1;

        public UltraOptionSet() { Items.Changed += item => SyncItems(); }

        public ValueListItemsCollection Items { get; } = new ValueListItemsCollection();
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance ItemAppearance { get; set; } = new Appearance();
        public new UIElementBorderStyle BorderStyle { get; set; }
        public int CheckedIndex
        {
            get => checkedIndex;
            set
            {
                if (value == checkedIndex) return;
                checkedIndex = value;
                for (int i = 0; i < Controls.Count; i++) ((RadioButton)Controls[i]).Checked = i == value;
            }
        }

        private void SyncItems()
        {
            Controls.Clear();
            int x = 0;
            for (int i = 0; i < Items.Count; i++)
            {
                int index = i;
                var rb = new RadioButton { Text = Items[i].DisplayText, AutoSize = true, Location = new Point(x, 0), Checked = i == checkedIndex };
                rb.CheckedChanged += (s, e) => { if (rb.Checked) CheckedIndex = index; };
                Controls.Add(rb);
                x += rb.PreferredSize.Width + 4;
            }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
