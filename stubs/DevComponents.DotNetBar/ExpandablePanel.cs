// Stand-in for DevComponents.DotNetBar.ExpandablePanel: a Panel with a title bar that paints its Style and
// TitleStyle colours; a click on the title collapses the panel to its title bar or expands it again.
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class ExpandablePanel : Panel
    {
        private const int TitleHeight = 26;
        private bool _expanded = true;
        private int _expandedHeight;
        private string _titleText = "";

        public ExpandablePanel()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            Padding = new Padding(0, TitleHeight, 0, 0);
        }

        public Color CanvasColor { get; set; }
        /// <summary>
        /// CollapseDirection, ColorSchemeStyle and CanvasColor are stored but never read, and the
        /// panel always shrinks to its top title bar. A ColorEx given only as a ColorSchemePart
        /// counts as empty here, so Fill and DrawBorder fall back to their defaults, whereas
        /// DotNetBar resolves a scheme part to a colour of the current scheme.
        /// </summary>
        public eCollapseDirection CollapseDirection { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ItemStyle Style { get; } = new ItemStyle();
        public ItemStyle TitleStyle { get; } = new ItemStyle();

        /// <summary>The body colour (Style.BackColor1) when the style sets one, so that children take it on.</summary>
        public override Color BackColor
        {
            get { return Style.BackColor1.Color.IsEmpty ? base.BackColor : Style.BackColor1.Color; }
            set { base.BackColor = value; }
        }

        public string TitleText
        {
            get { return _titleText; }
            set
            {
                _titleText = value ?? "";
                Invalidate();
            }
        }

        /// <summary>True while the content shows; False leaves only the title bar.</summary>
        public bool Expanded
        {
            get { return _expanded; }
            set
            {
                if (value == _expanded) return;
                _expanded = value;
                if (value)
                {
                    Height = _expandedHeight;
                }
                else
                {
                    _expandedHeight = Height;
                    Height = TitleHeight;
                }
                Invalidate();
            }
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button == MouseButtons.Left && e.Y < TitleHeight) Expanded = !Expanded;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Rectangle body = ClientRectangle;
            Rectangle title = new Rectangle(0, 0, Width, TitleHeight);
            Fill(e.Graphics, body, Style, BackColor);
            Fill(e.Graphics, title, TitleStyle, SystemColors.ActiveCaption);
            Color fore = TitleStyle.ForeColor.Color.IsEmpty ? ForeColor : TitleStyle.ForeColor.Color;
            using (StringFormat format = new StringFormat { Alignment = TitleStyle.Alignment, LineAlignment = StringAlignment.Center })
            using (Brush brush = new SolidBrush(fore))
            {
                e.Graphics.DrawString(TitleText, Font, brush, new RectangleF(4, 0, Width - 24, TitleHeight), format);
                e.Graphics.DrawString(_expanded ? "\u25B2" : "\u25BC", Font, brush, new RectangleF(Width - 20, 0, 16, TitleHeight), format);
            }
            DrawBorder(e.Graphics, title, TitleStyle);
            DrawBorder(e.Graphics, body, Style);
            base.OnPaint(e);
        }

        private static void Fill(Graphics g, Rectangle r, ItemStyle style, Color fallback)
        {
            if (r.Width <= 0 || r.Height <= 0) return;
            Color c1 = style.BackColor1.Color.IsEmpty ? fallback : style.BackColor1.Color;
            Color c2 = style.BackColor2.Color.IsEmpty ? c1 : style.BackColor2.Color;
            using (Brush brush = new LinearGradientBrush(r, c1, c2, style.GradientAngle))
                g.FillRectangle(brush, r);
        }

        private static void DrawBorder(Graphics g, Rectangle r, ItemStyle style)
        {
            if (style.Border == eBorderType.None) return;
            Color c = style.BorderColor.Color.IsEmpty ? SystemColors.ControlDark : style.BorderColor.Color;
            using (Pen pen = new Pen(c))
                g.DrawRectangle(pen, r.X, r.Y, r.Width - 1, r.Height - 1);
        }
    }
}
