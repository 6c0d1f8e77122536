// Stand-in for DevComponents.DotNetBar.CircularProgressItem: a component that holds the progress value and
// its display settings (it is not placed on any form).
using System.ComponentModel;
using System.Drawing;

namespace DevComponents.DotNetBar
{
    public class CircularProgressItem : Component
    {
        public int Diameter { get; set; }
        public string Name { get; set; } = "";
        public eCircularProgressType ProgressBarType { get; set; }
        public Color ProgressColor { get; set; }
        public Color ProgressTextColor { get; set; }
        public string ProgressTextFormat { get; set; } = "{0}%";
        public bool ProgressTextVisible { get; set; }
        public int Value { get; set; }
    }
}
