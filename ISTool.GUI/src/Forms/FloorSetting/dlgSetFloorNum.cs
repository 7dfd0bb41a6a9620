/*
 * Modal dialog for choosing a floor number up to a maximum given by the caller. The caller
 * constructs it with that maximum, may preset FloorNum, shows it, and reads FloorNum back when the
 * result is OK.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.Resources;
using System;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.FloorSetting
{
    public partial class dlgSetFloorNum : Form
    {
        /// <summary> 階床番号 </summary>
        public int FloorNum
        {
            // Converts the up-down control's value to int for callers.
            get { return Convert.ToInt32(nudFloorNum.Value); }
            set { this.nudFloorNum.Value = value; }
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgSetFloorNum(int maxFloorNum)
        {
            InitializeComponent();

            this.nudFloorNum.Maximum = maxFloorNum;
            // Limits typing to the digit count of the maximum; for example, a maximum of 120 gives
            // "120".Length = 3 characters.
            this.nudFloorNum.MaxLength = maxFloorNum.ToString().Length;
        }
        /// <summary>
        /// 表示時処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dlgSetFloorNum_Load(object sender, EventArgs e)
        {
            // Focus starts on OK rather than the number field, whose TabStop is off, so Enter
            // accepts the shown value at once.
            this.ActiveControl = this.btnOK;
        }
        /// <summary>
        /// OKボタン押下処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // The caller's ShowDialog returns this result; FloorNum is meant to be read only on
            // OK.
            this.DialogResult = DialogResult.OK;
            this.Close();
        }
        /// <summary>
        /// キャンセルボタンクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
    }
}
