// Stand-in for WinHtmlEditor.HtmlEditor: a small editor of the HTML body source (a multiline TextBox),
// with a Bold/Italic/Underline tool bar and a status bar.
using System.Drawing;
using System.Net;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace WinHtmlEditor
{
    /// <summary>HTML font sizes 1 to 7.</summary>
    public enum FontSize { FontSize1 = 1, FontSize2, FontSize3, FontSize4, FontSize5, FontSize6, FontSize7 }

    public class HtmlEditor : UserControl
    {
        private static readonly float[] Points = { 8f, 10f, 12f, 14f, 18f, 24f, 36f };
        private readonly TextBox _source = new TextBox { Multiline = true, ScrollBars = ScrollBars.Both, AcceptsReturn = true, AcceptsTab = true, Dock = DockStyle.Fill };
        private readonly ToolStrip _toolBar = new ToolStrip { Dock = DockStyle.Top };
        private readonly StatusStrip _statusBar = new StatusStrip { Dock = DockStyle.Bottom };
        private readonly ToolStripStatusLabel _status = new ToolStripStatusLabel();
        private FontSize _fontSize = FontSize.FontSize3;
        private bool _showStatusBar = true;
        private bool _showToolBar = true;

        public HtmlEditor()
        {
            _toolBar.Items.Add(TagButton("B", "b", FontStyle.Bold));
            _toolBar.Items.Add(TagButton("I", "i", FontStyle.Italic));
            _toolBar.Items.Add(TagButton("U", "u", FontStyle.Underline));
            _statusBar.Items.Add(_status);
            _source.TextChanged += (s, e) => _status.Text = BodyInnerText.Length + " caratteri";
            _source.KeyDown += Source_KeyDown;
            Controls.Add(_source);
            Controls.Add(_toolBar);
            Controls.Add(_statusBar);
        }

        /// <summary>The HTML inside &lt;body&gt;; as in a browser's body, html/head/body tags given to it are dropped.</summary>
        public string BodyInnerHTML
        {
            get { return _source.Text; }
            set { _source.Text = Regex.Replace(value ?? "", @"</?(html|head|body)\b[^>]*>", "", RegexOptions.IgnoreCase); }
        }

        /// <summary>The body as plain text: tags dropped, &lt;br&gt; and &lt;p&gt; as new lines, entities decoded.</summary>
        public string BodyInnerText
        {
            get
            {
                string text = Regex.Replace(_source.Text, @"\r?\n", "");
                text = Regex.Replace(text, @"<(br|/p|/div)\b[^>]*>", "\r\n", RegexOptions.IgnoreCase);
                return WebUtility.HtmlDecode(Regex.Replace(text, "<[^>]*>", ""));
            }
            set { _source.Text = WebUtility.HtmlEncode(value ?? "").Replace("\r\n", "<br>\r\n"); }
        }

        /// <summary>The whole document, or "" when the body is empty.</summary>
        public string BodyHtmlComplete
        {
            get { return _source.Text == "" ? "" : "<html><body>" + _source.Text + "</body></html>"; }
        }

        /// <summary>When True, Enter writes a &lt;br&gt; before the new line.</summary>
        public bool EnterToBR { get; set; }

        public FontSize FontSize
        {
            get { return _fontSize; }
            set
            {
                _fontSize = value;
                int i = (int)value - 1;
                if (i >= 0 && i < Points.Length) _source.Font = new Font(_source.Font.FontFamily, Points[i]);
            }
        }

        public bool ShowStatusBar
        {
            get { return _showStatusBar; }
            set { _showStatusBar = value; _statusBar.Visible = value; }
        }

        public bool ShowToolBar
        {
            get { return _showToolBar; }
            set { _showToolBar = value; _toolBar.Visible = value; }
        }

        public bool ShowWb { get; set; }

        /// <summary>When False, the editor ignores Ctrl shortcuts (copy, paste...).</summary>
        public bool WebBrowserShortcutsEnabled
        {
            get { return _source.ShortcutsEnabled; }
            set { _source.ShortcutsEnabled = value; }
        }

        private ToolStripButton TagButton(string label, string tag, FontStyle style)
        {
            ToolStripButton button = new ToolStripButton(label) { Font = new Font(Control.DefaultFont, style) };
            button.Click += (s, e) =>
            {
                _source.SelectedText = "<" + tag + ">" + _source.SelectedText + "</" + tag + ">";
                _source.Focus();
            };
            return button;
        }

        private void Source_KeyDown(object sender, KeyEventArgs e)
        {
            if (EnterToBR && e.KeyCode == Keys.Enter)
            {
                _source.SelectedText = "<br>\r\n";
                e.SuppressKeyPress = true;
            }
        }
    }
}
