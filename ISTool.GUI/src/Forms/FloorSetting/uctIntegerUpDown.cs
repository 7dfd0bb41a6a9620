using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.FloorSetting
{
    /// <summary>
    /// 整数のみ入力できる NumericUpDown (桁数制限付き)
    /// </summary>
    public class uctIntegerUpDown : NumericUpDown
    {
        /// <summary>入力できる桁数 (0 = 制限なし)</summary>
        public int MaxLength { get; set; }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (char.IsControl(e.KeyChar)) return;
            var box = Controls.OfType<TextBox>().FirstOrDefault();
            bool full = MaxLength > 0 && box != null && box.TextLength - box.SelectionLength >= MaxLength;
            e.Handled = !char.IsDigit(e.KeyChar) || full;
        }

        /// <summary>
        /// Mono leaves ChangingText set when the text it writes is unchanged (as at EndInit), so the
        /// next typed number would not count as a user edit and Value would ignore it.
        /// </summary>
        protected override void UpdateEditText()
        {
            base.UpdateEditText();
            ChangingText = false;
        }
    }
}
