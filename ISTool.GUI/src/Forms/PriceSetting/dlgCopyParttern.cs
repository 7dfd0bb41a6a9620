using ISTool.GUI.Resources.StringResource;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.PriceSetting
{
    /// <summary>
    /// 曜日またはパターンの時間帯設定をコピーするダイアログ (コピー元・コピー先の選択)
    /// </summary>
    public class dlgCopyParttern : Form
    {
        public enum DisplayPatternList { WeekCopy, PatternCopy }

        private readonly Label lblNote;
        private readonly ComboBox cmbSrc = new ComboBox { Location = new Point(110, 50), Size = new Size(160, 21), DropDownStyle = ComboBoxStyle.DropDownList, DisplayMember = "Value" };
        private readonly ComboBox cmbDst = new ComboBox { Location = new Point(110, 80), Size = new Size(160, 21), DropDownStyle = ComboBoxStyle.DropDownList, DisplayMember = "Value" };
        private DisplayPatternList displayPattern;

        public DisplayPatternList DisplayPattern
        {
            get { return displayPattern; }
            set
            {
                displayPattern = value;
                Text = value == DisplayPatternList.WeekCopy ? Resources_Etc.WeekCopy_Title : Resources_Etc.PatternCopy_Title;
                lblNote.Text = value == DisplayPatternList.WeekCopy ? Resources_Etc.WeekCopy_Note : Resources_Etc.PatternCopy_Note;
            }
        }

        public object SrcIndex { get { return ((KeyValuePair<object, string>)cmbSrc.SelectedItem).Key; } }

        public object DstIndex { get { return ((KeyValuePair<object, string>)cmbDst.SelectedItem).Key; } }

        public dlgCopyParttern()
        {
            DialogLayout.Setup(this, "", 290, 110);
            lblNote = DialogLayout.Label(this, "", 10, 10, 270);
            lblNote.Height = 36;
            DialogLayout.Label(this, "From", 10, 53);
            DialogLayout.Label(this, "To", 10, 83);
            Controls.AddRange(new Control[] { cmbSrc, cmbDst });
        }

        public void Initialize(Dictionary<object, string> elements)
        {
            foreach (var cmb in new[] { cmbSrc, cmbDst })
            {
                cmb.Items.Clear();
                cmb.Items.AddRange(elements.Cast<object>().ToArray());
                cmb.SelectedIndex = cmb.Items.Count > 0 ? 0 : -1;
            }
        }
    }
}
