// Stand-in for the enumerations of DevComponents DotNetBar: only the values GestionaleSemplice names.
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public enum eDotNetBarStyle { Office2007, StyleManagerControlled }

    public enum eButtonTextAlignment { Center, Left, Right }

    public enum eButtonColor { OrangeWithBackground }

    public enum eStyle { Metro, VisualStudio2010Blue }

    /// <summary>Keyboard shortcuts; the values are the matching <see cref="Keys"/>.</summary>
    public enum eShortcut
    {
        F1 = Keys.F1, F2 = Keys.F2, F5 = Keys.F5, F8 = Keys.F8, F9 = Keys.F9, F10 = Keys.F10
    }

    public enum eCornerType { Square }

    public enum eColorSchemePart { None, PanelText, PanelBorder, PanelBackground2, ItemText, BarDockedBorder }

    public enum eCollapseDirection { TopToBottom }

    public enum eCircularProgressType { Spoke }

    public enum eBorderType { None, SingleLine, RaisedInner }

    public enum eBackgroundImagePosition { Tile }
}
