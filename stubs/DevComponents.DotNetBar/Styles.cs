// Stand-in for the style objects of DevComponents DotNetBar (ElementStyle, ItemStyle, ColorEx, shape descriptor):
// plain holders of the values the designers set.
using System.Drawing;

namespace DevComponents.DotNetBar
{
    /// <summary>Background style of a LabelX.</summary>
    public class ElementStyle
    {
        public string Class { get; set; } = "";
        public eCornerType CornerType { get; set; }
    }

    /// <summary>A colour given either directly or as a part of the colour scheme.</summary>
    public class ColorEx
    {
        public Color Color { get; set; } = Color.Empty;
        public eColorSchemePart ColorSchemePart { get; set; }
    }

    /// <summary>Style of an ExpandablePanel body or title; ExpandablePanel paints with it.</summary>
    public class ItemStyle
    {
        public ColorEx BackColor1 { get; } = new ColorEx();
        public ColorEx BackColor2 { get; } = new ColorEx();
        public ColorEx BorderColor { get; } = new ColorEx();
        public ColorEx ForeColor { get; } = new ColorEx();
        public eBackgroundImagePosition BackgroundImagePosition { get; set; }
        public eBorderType Border { get; set; }
        public int GradientAngle { get; set; }
        public StringAlignment Alignment { get; set; } = StringAlignment.Near;
    }

    /// <summary>Rounded-rectangle shape of a ButtonX.</summary>
    public class RoundRectangleShapeDescriptor
    {
        public RoundRectangleShapeDescriptor(int cornerSize) { CornerSize = cornerSize; }
        public int CornerSize { get; set; }
    }

    /// <summary>Arguments of DotNetBar item click events.</summary>
    public class ClickEventArgs : System.EventArgs
    {
    }
}
