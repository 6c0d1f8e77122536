// Stand-in for DevComponents.DotNetBar.StyleManager and Metro.ColorTables.MetroColorGeneratorParameters:
// a component that holds the application-wide style; it paints nothing.
using System.ComponentModel;
using System.Drawing;

namespace DevComponents.DotNetBar
{
    public class StyleManager : Component
    {
        public StyleManager() { }

        public StyleManager(IContainer container)
        {
            container.Add(this);
        }

        /// <summary>The style in force for the whole application.</summary>
        public static eStyle Style { get; set; }

        /// <summary>Sets the application-wide <see cref="Style"/>.</summary>
        public eStyle ManagerStyle
        {
            get { return Style; }
            set { Style = value; }
        }

        public Metro.ColorTables.MetroColorGeneratorParameters MetroColorParameters { get; set; }
    }
}

namespace DevComponents.DotNetBar.Metro.ColorTables
{
    public struct MetroColorGeneratorParameters
    {
        public MetroColorGeneratorParameters(Color canvasColor, Color baseColor)
        {
            CanvasColor = canvasColor;
            BaseColor = baseColor;
        }

        public Color CanvasColor { get; set; }
        public Color BaseColor { get; set; }
    }
}
