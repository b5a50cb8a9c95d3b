// Stand-in replacement of the FarPoint Spread grid, written for TALBENEX from the program's own
// callers (not the vendor's code). Cell borders: what a border holds and how it is drawn.
using System.Drawing;

namespace FarPoint.Win
{
    public enum ComplexBorderSideStyle { None = 0, ThinLine = 1, MediumLine = 2, ThickLine = 3 }

    /// <summary>A border: the four sides of a cell, left, top, right and bottom.</summary>
    public interface IBorder
    {
        ComplexBorderSide[] Sides { get; }
    }

    public class ComplexBorderSide
    {
        public ComplexBorderSide(ComplexBorderSideStyle style) { Style = style; Color = Color.Black; }
        public ComplexBorderSide(Color color, int width)
        {
            Color = color;
            Style = width <= 0 ? ComplexBorderSideStyle.None : width == 1 ? ComplexBorderSideStyle.ThinLine
                  : width == 2 ? ComplexBorderSideStyle.MediumLine : ComplexBorderSideStyle.ThickLine;
        }
        public ComplexBorderSideStyle Style { get; set; }
        public Color Color { get; set; }

        /// <summary>Pen width in pixels; styles the enum does not name are drawn as a thin line.</summary>
        public int Width
        {
            get
            {
                switch (Style)
                {
                    case ComplexBorderSideStyle.None: return 0;
                    case ComplexBorderSideStyle.MediumLine: return 2;
                    case ComplexBorderSideStyle.ThickLine: return 3;
                    default: return 1;
                }
            }
        }
    }

    public class ComplexBorder : IBorder
    {
        public ComplexBorder(ComplexBorderSide left, ComplexBorderSide top, ComplexBorderSide right, ComplexBorderSide bottom)
        {
            Sides = new[] { left, top, right, bottom };
        }
        public ComplexBorderSide[] Sides { get; }
    }

    public class LineBorder : IBorder
    {
        public LineBorder(Color color) : this(color, 1) { }
        public LineBorder(Color color, int thickness) : this(color, thickness, true, true, true, true) { }
        public LineBorder(Color color, int thickness, bool left, bool top, bool right, bool bottom)
        {
            ComplexBorderSide Side(bool on) => new ComplexBorderSide(color, on ? thickness : 0);
            Sides = new[] { Side(left), Side(top), Side(right), Side(bottom) };
        }
        public ComplexBorderSide[] Sides { get; }
    }

    public class LineBorderFactory
    {
        public LineBorder CreateLineBorder(Color color, int thickness, bool left, bool top, bool right, bool bottom)
            => new LineBorder(color, thickness, left, top, right, bottom);
    }

    public class ComplexBorderFactory { }

    internal static class BorderPainter
    {
        public static void Paint(Graphics g, IBorder border, Rectangle r)
        {
            if (border == null) return;
            var s = border.Sides;
            Line(g, s[0], r.Left, r.Top, r.Left, r.Bottom - 1);
            Line(g, s[1], r.Left, r.Top, r.Right - 1, r.Top);
            Line(g, s[2], r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1);
            Line(g, s[3], r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1);
        }

        static void Line(Graphics g, ComplexBorderSide side, int x1, int y1, int x2, int y2)
        {
            if (side == null || side.Width == 0) return;
            using (var pen = new Pen(side.Color.IsEmpty ? Color.Black : side.Color, side.Width))
                g.DrawLine(pen, x1, y1, x2, y2);
        }
    }
}
