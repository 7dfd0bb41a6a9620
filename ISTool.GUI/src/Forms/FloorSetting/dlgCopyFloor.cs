/*
 * A modal dialog for copying floor details. The user picks the copy source: either the LCD setting
 * or the remote-management setting, and for the latter a source CC from a combo box. The caller
 * assigns CmbData before showing the dialog, then reads IsLCDSetting, IsWebSetting and CcNo after
 * an OK result. Load fills the combo and checks the LCD option. Its CheckedChanged handler hides
 * the CC selector until the web option is chosen. OK asks for confirmation and records the
 * selected CC only in the web case.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.FloorSetting
{
    /// <summary>
    /// フロア明細複写ダイアログ
    /// </summary>
    public partial class dlgCopyFloor : Form
    {
        #region プロパティ

        /// <summary>
        /// 選択CC番号
        /// </summary>
        public CcID_form CcNo { get; set; }

        /// <summary>
        /// 複写元ComboBox用データ
        /// </summary>
        public ComboBoxData[] CmbData { private get; set; }

        /// <summary>
        /// LCD設定選択状態
        /// </summary>
        public bool IsLCDSetting
        {
            get
            {
                return rdoLCDFloor.Checked;
            }
        }

        /// <summary>
        /// 遠隔管理設定選択状態
        /// </summary>
        public bool IsWebSetting
        {
            get
            {
                return rdoWebFloor.Checked;
            }
        }

        #endregion プロパティ

        #region 初期処理

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgCopyFloor()
        {
            InitializeComponent();
        }

        private void dlgCopyFloor_Load(object sender, EventArgs e)
        {
            // Both buttons are cleared first so that checking rdoLCDFloor below is a real change.
            // That way it raises CheckedChanged and resets the selector's visibility even when an
            // earlier showing of this dialog left it checked.
            rdoLCDFloor.Checked = false;
            rdoWebFloor.Checked = false;

            // CmbData must be set before the dialog is shown, since the loop below enumerates it
            // directly.
            cmbSelCC.Items.Clear();

            // コンボにCC情報セット
            foreach (ComboBoxData data in CmbData)
            {
                cmbSelCC.Items.Add(data);
            }

            // With an empty list nothing is selected, and btnOK_Click then leaves CcNo unchanged.
            if (cmbSelCC.Items.Count > 0)
            {
                cmbSelCC.SelectedIndex = 0;
            }

            // This fires rdoFloor_CheckedChanged, which hides lblOrgCC and cmbSelCC, so the dialog
            // always opens in LCD mode.
            rdoLCDFloor.Checked = true;

            ActiveControl = btnOK;
        }

        #endregion 初期処理

        #region コントロールイベントメソッド

        /// <summary>
        /// チェックボックスチェンジ
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void rdoFloor_CheckedChanged(object sender, EventArgs e)
        {
            RadioButton chk = (RadioButton)sender;
            chk.TabStop = false;

            // Switching options raises this event twice, once for the button being unchecked and
            // once for the one being checked. Only the checked one proceeds, so visibility is set
            // once.
            if (!chk.Checked)
            {
                return;
            }

            if (rdoLCDFloor.Checked)
            {
                lblOrgCC.Visible = false;
                cmbSelCC.Visible = false;
            }
            else
            {
                lblOrgCC.Visible = true;
                cmbSelCC.Visible = true;
            }
        }

        /// <summary>
        /// OK ボタンクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnOK_Click(object sender, EventArgs e)
        {
            // Cancelling the confirmation keeps the dialog open with its choices intact.
            if (DisplayMessage.ShowQueMsg(Resources_Msg.Msg_FloorSetting_Confirm_Copy) == DialogResult.Cancel)
            {
                return;
            }

            // CcNo is overwritten only for the web option with a non-empty list. Otherwise it
            // keeps whatever the caller set or a previous OK left.
            if (cmbSelCC.Items.Count > 0 && rdoWebFloor.Checked)
            {
                CcNo = ((ComboBoxData)cmbSelCC.SelectedItem).NoData;
            }

            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// キャンセルボタンクリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // btnCancel is also the form's CancelButton, so Esc ends up here as well.
            DialogResult = DialogResult.Cancel;
            Close();
        }

        #endregion コントロールイベントメソッド
    }
}
