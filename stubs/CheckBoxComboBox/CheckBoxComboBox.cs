// Stand-in for PresentationControls.CheckBoxComboBox (the CheckBoxComboBox library): a ComboBox whose drop-down
// shows one check box per item; the box shows the checked items' texts joined by ", ".
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace PresentationControls
{
    /// <summary>Look of the check boxes in the drop-down.</summary>
    public class CheckBoxProperties
    {
        /// <summary>
        /// Only ForeColor is held here, and ShowCheckList applies it to each box; the library's
        /// CheckBoxProperties carries further check-box settings that this stub neither keeps nor
        /// applies.
        /// </summary>
        public Color ForeColor { get; set; } = SystemColors.ControlText;
    }

    /// <summary>The check box that stands for one combo item.</summary>
    public class CheckBoxComboBoxItem : CheckBox
    {
        public CheckBoxComboBoxItem(object comboBoxItem, string text)
        {
            ComboBoxItem = comboBoxItem;
            Text = text;
            AutoSize = true;
        }

        /// <summary>The item of ComboBox.Items this box stands for.</summary>
        public object ComboBoxItem { get; }
    }

    public class CheckBoxComboBoxItemList : List<CheckBoxComboBoxItem>
    {
    }

    public class CheckBoxComboBox : ComboBox
    {
        private readonly CheckBoxComboBoxItemList _items = new CheckBoxComboBoxItemList();
        private readonly FlowLayoutPanel _panel = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoScroll = true, Dock = DockStyle.Fill, BorderStyle = BorderStyle.FixedSingle, BackColor = SystemColors.Window };
        private readonly Form _popup = new Form { FormBorderStyle = FormBorderStyle.None, ShowInTaskbar = false, StartPosition = FormStartPosition.Manual };

        public CheckBoxComboBox()
        {
            _popup.Controls.Add(_panel);
            _popup.Deactivate += (s, e) => _popup.Hide();
        }

        public CheckBoxProperties CheckBoxProperties { get; set; } = new CheckBoxProperties();

        public string DisplayMemberSingleItem { get; set; } = "";

        /// <summary>One check box per entry of Items, in the same order; a box keeps its state while its item stays.</summary>
        public CheckBoxComboBoxItemList CheckBoxItems
        {
            get
            {
                List<CheckBoxComboBoxItem> old = new List<CheckBoxComboBoxItem>(_items);
                _items.Clear();
                foreach (object item in Items)
                {
                    CheckBoxComboBoxItem box = old.Find(b => Equals(b.ComboBoxItem, item));
                    if (box == null)
                    {
                        box = new CheckBoxComboBoxItem(item, GetItemText(item));
                        box.CheckedChanged += (s, e) => Text = CheckedText();
                    }
                    else
                    {
                        old.Remove(box);
                    }
                    _items.Add(box);
                }
                old.ForEach(b => b.Dispose());
                return _items;
            }
        }

        protected override void OnDropDown(EventArgs e)
        {
            base.OnDropDown(e);
            BeginInvoke((Action)ShowCheckList);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            e.Handled = true;
        }

        private void ShowCheckList()
        {
            DroppedDown = false;
            _panel.Controls.Clear();
            _popup.Size = new Size(Width, DropDownHeight);
            foreach (CheckBoxComboBoxItem box in CheckBoxItems)
            {
                box.ForeColor = CheckBoxProperties.ForeColor;
                _panel.Controls.Add(box);
            }
            _panel.PerformLayout();
            int height = _panel.Controls.Count == 0 ? ItemHeight : _panel.Controls[_panel.Controls.Count - 1].Bottom + 6;
            _popup.Bounds = new Rectangle(PointToScreen(new Point(0, Height)), new Size(Width, Math.Min(height, DropDownHeight)));
            _popup.Show(FindForm());
            _popup.Activate();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                _popup.Dispose();
                _items.ForEach(b => b.Dispose());
            }
            base.Dispose(disposing);
        }

        private string CheckedText()
        {
            return string.Join(", ", _items.FindAll(b => b.Checked).ConvertAll(b => b.Text));
        }
    }
}
