// Stand-in for DevComponents.DotNetBar.ButtonX: a WinForms Button that shows its text markup as plain text,
// keeps the DotNetBar style properties and holds keyboard shortcuts (fired by Office2007Form).
using System.Collections.Generic;
using System.Drawing;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class ButtonX : Button
    {
        private ToolTip _tips;
        private string _text = "";
        private string _tooltip = "";
        private eButtonTextAlignment _textAlignment;

        public ButtonX()
        {
            FlatStyle = FlatStyle.Flat;
            FlatAppearance.BorderSize = 0;
            TextImageRelation = TextImageRelation.ImageBeforeText;
            ImageAlign = ContentAlignment.MiddleLeft;
        }

        /// <summary>
        /// ColorTable, Shape and Style are stored but never used: the button draws as a flat
        /// WinForms Button, whereas DotNetBar's ButtonX paints with its colour table, shape and
        /// style.
        /// </summary>
        public eButtonColor ColorTable { get; set; }
        public RoundRectangleShapeDescriptor Shape { get; set; }
        public List<eShortcut> Shortcuts { get; } = new List<eShortcut>();
        public eDotNetBarStyle Style { get; set; }

        /// <summary>Text with DotNetBar markup (&lt;font&gt;, &lt;br/&gt;...); the button shows it without tags.</summary>
        public new string Text
        {
            get { return _text; }
            set
            {
                _text = value ?? "";
                string plain = Regex.Replace(_text, @"<br\s*/?>", "\n", RegexOptions.IgnoreCase);
                base.Text = System.Net.WebUtility.HtmlDecode(Regex.Replace(plain, "<[^>]*>", ""));
            }
        }

        public eButtonTextAlignment TextAlignment
        {
            get { return _textAlignment; }
            set
            {
                _textAlignment = value;
                TextAlign = value == eButtonTextAlignment.Left ? ContentAlignment.MiddleLeft
                    : value == eButtonTextAlignment.Right ? ContentAlignment.MiddleRight : ContentAlignment.MiddleCenter;
            }
        }

        public Color TextColor
        {
            get { return ForeColor; }
            set { ForeColor = value; }
        }

        public string Tooltip
        {
            get { return _tooltip; }
            set
            {
                _tooltip = value ?? "";
                if (_tips == null) _tips = new ToolTip();
                _tips.SetToolTip(this, _tooltip);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && _tips != null) _tips.Dispose();
            base.Dispose(disposing);
        }
    }
}
