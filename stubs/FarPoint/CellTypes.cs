// Stand-in replacement of the FarPoint Spread grid, written for TALBENEX from the program's own
// callers (not the vendor's code). Cell types: how a cell's value is shown as text, how typed text
// becomes a value, and which editor the grid opens on the cell.
using System;
using System.Globalization;
using System.Text;

namespace FarPoint.Win.Spread.CellType
{
    public enum DateTimeFormat { ShortDate, LongDate, ShortTime, LongTime, ShortDateWithTime }

    internal enum EditorKind { Text, Combo, Check }

    public abstract class BaseCellType
    {
        /// <summary>The text the grid shows for a value.</summary>
        public virtual string Format(object value) => GeneralCellType.FormatGeneral(value);

        /// <summary>The value a typed text stands for.</summary>
        public virtual object Parse(string text) => text;

        internal virtual EditorKind Editor => EditorKind.Text;
        internal virtual bool Wrap => false;
    }

    /// <summary>The type of a cell that has none set: shows values as they are.</summary>
    public class GeneralCellType : BaseCellType
    {
        internal static readonly GeneralCellType Instance = new GeneralCellType();

        public override object Parse(string text)
        {
            if (string.IsNullOrEmpty(text)) return null;
            return text;
        }

        internal static string FormatGeneral(object value)
        {
            switch (value)
            {
                case null: return "";
                case DBNull _: return "";
                case bool b: return b ? "True" : "False";
                case double d: return d.ToString(CultureInfo.CurrentCulture);
                case DateTime dt: return dt.ToString(CultureInfo.CurrentCulture);
                default: return Convert.ToString(value, CultureInfo.CurrentCulture);
            }
        }
    }

    public class TextCellType : BaseCellType
    {
        public bool WordWrap { get; set; }
        public bool CanOverflow() => !WordWrap;
        internal override bool Wrap => WordWrap;
    }

    public class NumberCellType : BaseCellType
    {
        public int DecimalPlaces { get; set; } = 2;
        public string DecimalSeparator { get; set; } = ".";
        public string Separator { get; set; } = ",";
        public bool ShowSeparator { get; set; }
        public double MaximumValue { get; set; } = 99999999999999.0;
        public double MinimumValue { get; set; } = -99999999999999.0;

        public override object Parse(string text)
        {
            if (text == null) return null;
            string t = text.Trim();
            if (t.Length == 0) return null;
            if (!string.IsNullOrEmpty(Separator)) t = t.Replace(Separator, "");
            if (!string.IsNullOrEmpty(DecimalSeparator) && DecimalSeparator != ".") t = t.Replace(DecimalSeparator, ".");
            if (!double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, out double d)) return text;
            return Math.Min(MaximumValue, Math.Max(MinimumValue, d));
        }

        public override string Format(object value)
        {
            double d;
            switch (value)
            {
                case null: return "";
                case DBNull _: return "";
                case string s:
                    if (!(Parse(s) is double p)) return s;
                    d = p; break;
                case bool b: d = b ? 1 : 0; break;
                default:
                    try { d = Convert.ToDouble(value, CultureInfo.InvariantCulture); }
                    catch (Exception) { return GeneralCellType.FormatGeneral(value); }
                    break;
            }
            var nf = (NumberFormatInfo)CultureInfo.InvariantCulture.NumberFormat.Clone();
            nf.NumberDecimalSeparator = string.IsNullOrEmpty(DecimalSeparator) ? "." : DecimalSeparator;
            nf.NumberGroupSeparator = ShowSeparator ? (Separator ?? "") : "";
            return Math.Round(d, Math.Max(0, DecimalPlaces), MidpointRounding.AwayFromZero).ToString("N" + Math.Max(0, DecimalPlaces), nf);
        }
    }

    public class CheckBoxCellType : BaseCellType
    {
        public string Caption { get; set; } = "";
        public bool ThreeState { get; set; }

        public override object Parse(string text) => IsTrue(text);

        /// <summary>
        /// Format and Parse here give only true or false whatever ThreeState holds, whereas
        /// Spread's three-state check box also has an indeterminate state.
        /// </summary>
        public override string Format(object value) => IsTrue(value) ? "True" : "False";

        internal static bool IsTrue(object value)
        {
            switch (value)
            {
                case null: return false;
                case bool b: return b;
                case string s:
                    s = s.Trim();
                    return s.Equals("true", StringComparison.OrdinalIgnoreCase) || s == "1"
                        || s.Equals("y", StringComparison.OrdinalIgnoreCase);
                case DBNull _: return false;
                default:
                    try { return Convert.ToDouble(value, CultureInfo.InvariantCulture) != 0; }
                    catch (Exception) { return false; }
            }
        }
        internal override EditorKind Editor => EditorKind.Check;
    }

    public class ComboBoxCellType : BaseCellType
    {
        public string[] Items { get; set; } = new string[0];
        public bool Editable { get; set; }
        public int MaxDrop { get; set; } = 8;

        /// <summary>Empties the list of items.</summary>
        public void Clear() { Items = new string[0]; }

        internal override EditorKind Editor => EditorKind.Combo;
    }

    public class DateTimeCellType : BaseCellType
    {
        public DateTimeFormat DateTimeFormat { get; set; } = DateTimeFormat.ShortDate;

        public override object Parse(string text)
        {
            if (string.IsNullOrWhiteSpace(text)) return null;
            return DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out DateTime d) ? (object)d : text;
        }

        public override string Format(object value)
        {
            DateTime d;
            if (value is DateTime dt) d = dt;
            else if (value is string s && DateTime.TryParse(s, out DateTime p)) d = p;
            else return GeneralCellType.FormatGeneral(value);
            switch (DateTimeFormat)
            {
                case DateTimeFormat.LongDate: return d.ToLongDateString();
                case DateTimeFormat.ShortTime: return d.ToShortTimeString();
                case DateTimeFormat.LongTime: return d.ToLongTimeString();
                case DateTimeFormat.ShortDateWithTime: return d.ToShortDateString() + " " + d.ToShortTimeString();
                default: return d.ToShortDateString();
            }
        }
    }

    /// <summary>Text typed through a mask: '#' a digit, 'A' a letter or digit, '?' a letter, others literal.</summary>
    public class MaskCellType : BaseCellType
    {
        public string Mask { get; set; } = "";
        public char MaskChar { get; set; } = '_';

        public override object Parse(string text)
        {
            if (string.IsNullOrEmpty(Mask) || text == null) return text;
            var sb = new StringBuilder();
            int ti = 0;
            foreach (char m in Mask)
            {
                if (m != '#' && m != 'A' && m != '?') { sb.Append(m); if (ti < text.Length && text[ti] == m) ti++; continue; }
                while (ti < text.Length && !Fits(m, text[ti])) ti++;
                if (ti >= text.Length) break;
                sb.Append(text[ti++]);
            }
            return sb.ToString();
        }

        static bool Fits(char m, char c) => m == '#' ? char.IsDigit(c) : m == '?' ? char.IsLetter(c) : char.IsLetterOrDigit(c);
    }
}
