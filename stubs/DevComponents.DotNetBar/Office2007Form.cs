// Stand-in for DevComponents.DotNetBar.Office2007Form: a plain Form that shows TitleText as its caption
// and fires the keyboard Shortcuts of the ButtonX controls it holds. Under Mono it also ends its dialog when
// it is disposed while shown modal, validates only enabled controls when it closes, and does not size
// itself to its content while it is a maximized MDI child.
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class Office2007Form : Form
    {
        private string _titleText = "";

        /// <summary>Caption text; when set it replaces Text in the title bar.</summary>
        public string TitleText
        {
            get { return _titleText; }
            set
            {
                _titleText = value ?? "";
                if (_titleText != "") Text = _titleText;
            }
        }

        /// <summary>The program's forms dispose themselves from their own buttons; under Mono a dialog
        /// disposed so leaves the window that opened it disabled, unless the dialog is ended first.</summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && Modal && DialogResult == DialogResult.None) DialogResult = DialogResult.Cancel;
            base.Dispose(disposing);
        }

        /// <summary>Closing validates the controls a user can reach; Mono's Close validates every child, so
        /// the customer combo locked on a saved document would ask to add a new customer.</summary>
        public override bool ValidateChildren()
        {
            return ValidateChildren(ValidationConstraints.Enabled);
        }

        /// <summary>A maximized MDI child takes the size of the MDI client. Under Mono a child that also sizes
        /// itself to content wider than the client (AutoSize) and the client resize each other without end,
        /// so an Application.DoEvents never returns (Main's list menus never load their lists).</summary>
        protected override void OnLayout(LayoutEventArgs levent)
        {
            if (IsMdiChild && WindowState == FormWindowState.Maximized) AutoSize = false;
            base.OnLayout(levent);
        }

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            ButtonX button = FindShortcut(this, keyData);
            if (button != null)
            {
                button.PerformClick();
                return true;
            }
            return base.ProcessCmdKey(ref msg, keyData);
        }

        private static ButtonX FindShortcut(Control parent, Keys keyData)
        {
            foreach (Control c in parent.Controls)
            {
                ButtonX b = c as ButtonX;
                if (b != null && b.Visible && b.Enabled && b.Shortcuts.Contains((eShortcut)keyData)) return b;
                ButtonX inner = FindShortcut(c, keyData);
                if (inner != null) return inner;
            }
            return null;
        }
    }
}
