// Stand-in for DevComponents.DotNetBar.LabelX: a WinForms Label that keeps the DotNetBar style properties.
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class LabelX : Label
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public Color SingleLineColor { get; set; }
    }
}
